' Startup form that lets the user choose a label type with radio buttons and then opens the print
' form, with its captions translated from a database when it loads. On load, read_ActualLanguage
' reads the stored language from tblInfo, tries to add that column if the read fails, and then
' uses the language to fetch captions from tblLanguage. Each radio handler stores its number in
' g_int16_Labeltype, which cmdWeiter_Click checks; type 2 only shows a message.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Public Class frmStart
    ''' <summary>
    ''' Selected label type, 1 to 7, set by the radio handlers; it starts at 1, so pressing continue
    ''' without choosing anything opens the print form.
    ''' </summary>
    Dim g_int16_Labeltype As Int16 = 1
    ''' <summary>
    ''' Language key for the tblLanguage lookup; it stays "English" unless tblInfo returns a
    ''' non-null value.
    ''' </summary>
    Dim str_actualLanguage As String = "English" 'standard-vorgabe
    Public g_str_Separator As String = "!"

#Region "befehle, die reagieren"
    ''' <summary>
    ''' Every type except 2 opens a new frmDruck and hides this form instead of closing it.
    ''' </summary>
    Private Sub cmdWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeiter.Click
        If g_int16_Labeltype = 2 Then
            MessageBox.Show("Coming soon!")
        Else
            Dim druckform As New frmDruck
            druckform.Show()
            Me.Visible = False
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only types 1 and 2 swap the preview picture; types 3 to 7 leave whatever picture was shown
    ''' last.
    ''' </summary>
    Private Sub rbnButton_Formular1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular1.CheckedChanged
        Me.PictureBox1.Image = My.Resources.Resource1.PCD3A810
        g_int16_Labeltype = 1
    End Sub

    Private Sub rbnButton_Formular2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular2.CheckedChanged
        Me.PictureBox1.Image = My.Resources.Resource1.Frontschild_W80
        g_int16_Labeltype = 2
    End Sub

    Private Sub rbnButton_Formular3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular3.CheckedChanged
        g_int16_Labeltype = 3
    End Sub

    Private Sub rbnButton_Formular4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular4.CheckedChanged
        g_int16_Labeltype = 4
    End Sub

    Private Sub rbnButton_Formular5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular5.CheckedChanged
        g_int16_Labeltype = 5
    End Sub

    Private Sub rbnButton_Formular6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular6.CheckedChanged
        g_int16_Labeltype = 6
    End Sub

    Private Sub rbnButton_Formular7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnButton_Formular7.CheckedChanged
        g_int16_Labeltype = 7
    End Sub

#End Region

#Region "generelle befehle"
    Private Sub frmStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call read_ActualLanguage()
    End Sub

    ''' <summary>
    ''' Two stages share DataCmd and DataCon: the language read, with an optional column repair,
    ''' must finish first, because the caption query filters on its result.
    ''' </summary>
    Public Sub read_ActualLanguage()
        'datenbank oeffnen, anstehende sprache auslesen

        Dim boolReadOk As Boolean = True

        Try
            Me.DataCmd.CommandText = "SELECT str_actualLanguage FROM tblInfo"
            Me.DataCon.Open()
            ' CloseConnection means closing the reader also closes DataCon, so the next Open in
            ' this method finds the connection closed.
            Dim DataCmdReader As OleDbDataReader = Me.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' If tblInfo has no rows, the language keeps its previous value, which is "English" on
            ' first load.
            If DataCmdReader.Read Then
                If DataCmdReader.IsDBNull(0) Then
                    str_actualLanguage = "English"
                Else
                    str_actualLanguage = DataCmdReader.GetString(0)
                End If
            End If

            DataCmdReader.Close()

        Catch ex As Exception
            Me.DataCon.Close()
            ' Any error in the read sets this flag, which triggers the ALTER TABLE attempt below.
            boolReadOk = False
        End Try

        If boolReadOk = False Then
            'versuche die spalte zu kreieren
            Try
                ' Adds the column and takes English for this run; if this fails too, the error is
                ' shown and the caption lookup still runs with the current language.
                Me.DataCmd.CommandText = "ALTER TABLE tblInfo ADD str_actualLanguage CHAR(20)"
                Me.DataCon.Open()
                Me.DataCmd.ExecuteNonQuery()
                str_actualLanguage = "English"
                Me.DataCon.Close()
            Catch ex As Exception
                Me.DataCon.Close()
                MessageBox.Show("data-base error | by creating the column : " & ex.Message)
            End Try
        End If


        'anstehende sprache auslesen, loaditPlease

        Try
            Me.DataCmd.CommandText = "SELECT str_lblTitel, " & _
                                            "str_gbxFormular, " & _
                                            "str_rbnFormular1, " & _
                                            "str_cmdAbbrechen, " & _
                                            "str_cmdWeiter " & _
                                            "FROM tblLanguage WHERE str_Language = ?"
            ' Clearing first leaves exactly one value for the single "?" placeholder; OleDb binds
            ' parameters by position, not by name.
            Me.DataCmd.Parameters.Clear()
            Me.DataCmd.Parameters.AddWithValue("?", str_actualLanguage)
            Me.DataCon.Open()
            Dim DataCmdReader As OleDbDataReader = Me.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            ' Only the first matching row is used; a null column keeps the control's current
            ' caption, and no match leaves every caption unchanged.
            If DataCmdReader.Read Then
                If DataCmdReader.IsDBNull(0) Then
                Else
                    Me.lblTitel.Text = DataCmdReader.GetString(0)
                End If

                If DataCmdReader.IsDBNull(1) Then
                Else
                    Me.gbxFormular.Text = DataCmdReader.GetString(1)
                End If

                If DataCmdReader.IsDBNull(2) Then
                Else
                    Me.rbnButton_Formular1.Text = DataCmdReader.GetString(2)
                End If

                If DataCmdReader.IsDBNull(3) Then
                Else
                    Me.cmdAbbrechen.Text = DataCmdReader.GetString(3)
                End If

                If DataCmdReader.IsDBNull(4) Then
                Else
                    Me.cmdWeiter.Text = DataCmdReader.GetString(4)
                End If

            End If

            DataCmdReader.Close()

        Catch ex As Exception
            Me.DataCon.Close()
            MessageBox.Show("data-base error | by reading the menue-strings : " & ex.Message)
        End Try

    End Sub
#End Region
End Class
