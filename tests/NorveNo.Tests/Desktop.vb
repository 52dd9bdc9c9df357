Imports System.Reflection
Imports System.Threading
Imports Microsoft.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program on the test's thread in a new folder with fresh copies of its two databases,
''' as a user starts it there, and answers its modal dialogs the way a user would.
''' </summary>
Public Class Desktop
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "NorveNo-" & Guid.NewGuid().ToString("N"))
    Public Start As frmStart
    Public Editor As frmDruck
    Private ReadOnly m_replies As New Queue(Of Action)
    Private ReadOnly m_answered As New List(Of Form)
    Private m_timer As Windows.Forms.Timer

    Public Sub New()
        Directory.CreateDirectory(Folder)
        For Each name As String In {"SLCDB.mdb", "SLCslot.mdb"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(Folder, name))
        Next
        Directory.SetCurrentDirectory(Folder)
    End Sub

    ''' <summary>The start screen as the application framework creates and shows it.</summary>
    Public Function ShowStart() As frmStart
        Dim application As New Global.NorveNo.My.MyApplication
        Invoke(application, "OnCreateMainForm")
        Start = CType(GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(application), frmStart)
        Start.Show()
        Pump(Function() Form.ActiveForm Is Start)
        Return Start
    End Function

    ''' <summary>The editor, opened from the start screen with form type 1.</summary>
    Public Function OpenEditor() As frmDruck
        ShowStart().cmdWeiter.PerformClick()
        Editor = Application.OpenForms.OfType(Of frmDruck)().Single()
        Pump(Function() Form.ActiveForm Is Editor)
        Return Editor
    End Function

    ''' <summary>Picks a module type in a slot list, as the user does with the mouse.</summary>
    Public Sub Pick(ByVal slot As ComboBox, ByVal moduleType As String)
        slot.Focus()
        slot.SelectedIndex = slot.Items.IndexOf(moduleType)
        Application.DoEvents()
    End Sub

    ''' <summary>The strip controls of a slot, e.g. "txtSp03", in their order on the form.</summary>
    Public Function Strip(ByVal prefix As String) As List(Of Control)
        Return Editor.Controls.Cast(Of Control)().Where(Function(c) c.Name.StartsWith(prefix)).OrderBy(Function(c) c.Top).ToList()
    End Function

    Public Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(15)
        Do
            Application.DoEvents()
            If done() Then Return
            Thread.Sleep(20)
        Loop While Date.Now < until
        Throw New TimeoutException("The program did not get there.")
    End Sub

    ''' <summary>
    ''' Answers, in turn, the forms that match while a modal call runs: reply gets the form and
    ''' closes it. Returns the list that records the form answered.
    ''' </summary>
    Public Function Answer(ByVal match As Func(Of Form, Boolean), ByVal reply As Action(Of Form)) As List(Of Form)
        Dim answered As New List(Of Form)
        m_replies.Enqueue(Sub()
                              For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                  If open.Visible AndAlso Not m_answered.Contains(open) AndAlso match(open) Then
                                      m_replies.Dequeue()
                                      m_answered.Add(open)
                                      AddHandler open.VisibleChanged, Sub() If Not open.Visible Then m_answered.Remove(open)
                                      answered.Add(open)
                                      reply(open)
                                      Return
                                  End If
                              Next
                          End Sub)
        If m_timer Is Nothing Then
            m_timer = New Windows.Forms.Timer With {.Interval = 100}
            AddHandler m_timer.Tick, Sub()
                                         If m_replies.Count > 0 Then m_replies.Peek()()
                                     End Sub
            m_timer.Start()
        End If
        Return answered
    End Function

    ''' <summary>Answers the next message box with the button of that text; records its message.</summary>
    Public Function AnswerMessage(ByVal button As String) As List(Of String)
        Dim messages As New List(Of String)
        Answer(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f)
                                                                    messages.Add(CStr(Field(f, "msgbox_text")))
                                                                    Click(f, button)
                                                                End Sub)
        Return messages
    End Function

    ''' <summary>Answers the next common dialog of that type: choose sets what the user picks, then OK.</summary>
    Public Function AnswerDialog(Of T As CommonDialog)(ByVal choose As Action(Of T)) As List(Of Form)
        Return Answer(Function(f) TypeOf Field(f, "owner") Is T, Sub(f)
                                                                    choose(CType(Field(f, "owner"), T))
                                                                    f.DialogResult = DialogResult.OK
                                                                End Sub)
    End Function

    ''' <summary>Answers the next file dialog with that file name and its Save or Open button.</summary>
    Public Function AnswerFile(ByVal fileName As String) As List(Of Form)
        Return Answer(Function(f) TypeOf Field(f, "owner") Is FileDialog, Sub(f)
                                                                             Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                                                             Click(f, If(TypeOf Field(f, "owner") Is SaveFileDialog, "Save", "Open"))
                                                                         End Sub)
    End Function

    Public Shared Sub Click(ByVal parent As Control, ByVal text As String)
        Find(Of Button)(parent, Function(b) b.Text = text).PerformClick()
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T AndAlso match(CType(child, T)) Then Return CType(child, T)
            Dim found As T = Find(child, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim info As FieldInfo = target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(info Is Nothing, Nothing, info.GetValue(target))
    End Function

    Public Shared Function Invoke(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, Nothing)
    End Function

    ''' <summary>Rows of a query on one of the program's database files, read as SQLite.</summary>
    Public Function Rows(ByVal file As String, ByVal sql As String) As List(Of Object())
        Dim result As New List(Of Object())
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Folder, file) & ";Pooling=False")
            connection.Open()
            Using command As SqliteCommand = connection.CreateCommand()
                command.CommandText = sql
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        result.Add(row)
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

    Public Function Value(ByVal file As String, ByVal sql As String) As Object
        Return Rows(file, sql).Single()(0)
    End Function

    Public Sub Execute(ByVal file As String, ByVal sql As String)
        Rows(file, sql)
    End Sub

    ''' <summary>Closes what is still open, saying No to the question about saving.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_replies.Clear()
        If Editor IsNot Nothing AndAlso Not Editor.IsDisposed Then
            AnswerMessage("No")
            Editor.Close()
        End If
        If Start IsNot Nothing AndAlso Not Start.IsDisposed Then Start.Close()
        Application.DoEvents()
        If m_timer IsNot Nothing Then m_timer.Dispose()
        Directory.SetCurrentDirectory(Path.GetTempPath())
    End Sub
End Class
