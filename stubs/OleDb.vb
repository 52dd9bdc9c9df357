' Stand-in for System.Data.OleDb and the Jet OLE DB provider, which Mono does not have (its OleDb
' classes throw NotImplementedException). It is compiled into the program, so these types take the
' place of the framework's, with only the members the program calls. The work is handed on to
' SQLite through Microsoft.Data.Sqlite: the .mdb files it opens are SQLite files. What the program
' relies on from Jet is kept: "?" markers bound by position (extra parameters ignored), no
' pooling, CommandBehavior.CloseConnection, and "\" in a Data Source read as a path separator.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Text
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnectionStringBuilder
        Inherits DbConnectionStringBuilder

        Public Property DataSource As String
            Get
                Dim value As Object = Nothing
                If TryGetValue("Data Source", value) Then Return CStr(value)
                Return ""
            End Get
            Set(ByVal value As String)
                Me("Data Source") = value
            End Set
        End Property
    End Class

    Public Class OleDbConnection
        Inherits Component

        Private m_connection As SqliteConnection
        Private m_reader As OleDbDataReader

        Public Property ConnectionString As String

        Public ReadOnly Property DataSource As String
            Get
                Dim builder As New OleDbConnectionStringBuilder
                builder.ConnectionString = ConnectionString
                Return builder.DataSource
            End Get
        End Property

        Friend ReadOnly Property Connection As SqliteConnection
            Get
                If m_connection Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
                Return m_connection
            End Get
        End Property

        Public Sub Open()
            If m_connection IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim builder As New SqliteConnectionStringBuilder
            ' Only Data Source is read from the connection string, so Provider and every other
            ' keyword are ignored, whereas the framework's OleDbConnection needs a Provider;
            ' ReadWrite mode makes a missing file fail to open rather than be created.
            builder.DataSource = DataSource.Replace("\"c, "/"c)
            builder.Mode = SqliteOpenMode.ReadWrite
            builder.Pooling = False
            Dim connection As New SqliteConnection(builder.ConnectionString)
            connection.Open()
            m_connection = connection
        End Sub

        Public Sub Close()
            Dim reader As OleDbDataReader = m_reader
            m_reader = Nothing
            If reader IsNot Nothing Then reader.Close()
            If m_connection Is Nothing Then Return
            m_connection.Dispose()
            m_connection = Nothing
        End Sub

        Friend Sub Opened(ByVal reader As OleDbDataReader)
            m_reader = reader
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        Public Sub Clear()
            Values.Clear()
        End Sub

        ''' <summary>
        ''' This is a Sub, while the framework's AddWithValue returns the new OleDbParameter.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Component

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' CloseConnection is the only flag acted on; the other CommandBehavior values are ignored.
        ''' </summary>
        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim command As SqliteCommand = Prepare()
            Dim reader As OleDbDataReader
            Try
                reader = New OleDbDataReader(command.ExecuteReader(), If(behavior = CommandBehavior.CloseConnection, Connection, Nothing))
            Catch
                command.Dispose()
                Throw
            End Try
            Connection.Opened(reader)
            Return reader
        End Function

        ' Each "?" outside a quoted literal becomes a named marker bound to the parameter in the same
        ' place; parameters past the last marker are left out, as Jet leaves them.
        Private Function Prepare() As SqliteCommand
            Dim command As SqliteCommand = Connection.Connection.CreateCommand()
            Dim text As New StringBuilder
            Dim quote As Char = Nothing
            For Each c As Char In CommandText
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                ElseIf c = "?"c Then
                    If command.Parameters.Count = Parameters.Values.Count Then
                        command.Dispose()
                        Throw New InvalidOperationException("No value given for one or more required parameters.")
                    End If
                    Dim name As String = "@p" & command.Parameters.Count
                    ' A value of Nothing is sent as NULL, whereas the framework's OleDb command
                    ' treats such a parameter as having no value and fails.
                    command.Parameters.AddWithValue(name, If(Parameters.Values(command.Parameters.Count), DBNull.Value))
                    text.Append(name)
                    Continue For
                End If
                text.Append(c)
            Next
            command.CommandText = text.ToString()
            Return command
        End Function
    End Class

    ''' <summary>
    ''' Unlike the framework's class, this is neither a DbDataReader nor IDisposable, so it cannot
    ''' sit in a Using block; only Close releases it.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly m_reader As SqliteDataReader
        Private ReadOnly m_closeConnection As OleDbConnection

        Friend Sub New(ByVal reader As SqliteDataReader, ByVal closeConnection As OleDbConnection)
            m_reader = reader
            m_closeConnection = closeConnection
        End Sub

        Public Function Read() As Boolean
            Return m_reader.Read()
        End Function

        Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return m_reader.IsDBNull(ordinal)
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return m_reader.GetString(ordinal)
        End Function

        Public Function GetDouble(ByVal ordinal As Integer) As Double
            Return m_reader.GetDouble(ordinal)
        End Function

        Public Function GetFloat(ByVal ordinal As Integer) As Single
            Return m_reader.GetFloat(ordinal)
        End Function

        Public Function GetInt16(ByVal ordinal As Integer) As Short
            Return m_reader.GetInt16(ordinal)
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return m_reader.GetInt32(ordinal)
        End Function

        Public Function GetByte(ByVal ordinal As Integer) As Byte
            Return m_reader.GetByte(ordinal)
        End Function

        Public Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return m_reader.GetBoolean(ordinal)
        End Function

        Public Function GetDateTime(ByVal ordinal As Integer) As Date
            Return m_reader.GetDateTime(ordinal)
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return m_reader.GetValue(ordinal)
        End Function

        Public Sub Close()
            If m_reader.IsClosed Then Return
            m_reader.Dispose()
            If m_closeConnection IsNot Nothing Then m_closeConnection.Close()
        End Sub
    End Class

End Namespace
