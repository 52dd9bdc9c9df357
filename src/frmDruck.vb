' Keeps a per-session working copy of a template Access database and reads settings from the start
' form's main database. On load it opens a numbered log file and copies the template to a
' work_NNN.tmp file with the same number. It points DataCon2 at that copy, reads version data from
' both databases, reads the language and separator from tblInfo, and fills the language menu. Most
' reads reuse frmStart's shared DataCon and DataCmd: each query opens the connection, and
' CommandBehavior.CloseConnection closes it with the reader. On close it offers to save the
' working copy as an .mdb, deletes the temporary files and exits the application.
Imports System.Threading.Thread
Imports system.Drawing.Printing
Imports System.Data.OleDb
Imports System.Resources
Imports NorveNo.frmStart
Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

#Region "private declarations"
    Dim CompilationConfiguration As String
    Dim gm_str_Language As String
    Dim gm_str_version_DB As String
    Dim gm_str_version_slot As String
    Dim gm_str_versionText_DB As String
    Dim gm_str_versionText_slot As String
    Dim gm_str_author_DB As String
    Dim gm_str_author_slot As String
    Dim gm_str_datum As String
    Dim gm_str_street As String
    Dim gm_str_commune As String
    Dim gm_str_country As String
    Friend WithEvents gm_ItemSchriftartPage As System.Windows.Forms.MenuItem
    Friend WithEvents gm_ItemSchriftfarbePage As System.Windows.Forms.MenuItem
    Friend WithEvents gm_ItemLinienfarbePage As System.Windows.Forms.MenuItem
    Friend WithEvents gm_ItemMehrzeiligPage As System.Windows.Forms.MenuItem
    Dim gm_str_closebutton As String
    Dim gm_str_separator As String
    ''' <summary>
    ''' Opened in frmDruck_Load, or set to StreamWriter.Null when no numbered log file opens, so the
    ''' WriteLine calls in this class still run; it is written to and closed last in
    ''' frmDruck_Closed.
    ''' </summary>
    Dim gm_logFile As System.IO.StreamWriter
    Dim gm_str_startDirectory As String
    Dim gm_str_nameOfDataSourceOfSLCDB As String
    Dim gm_str_currentDirectory As String
    ''' <summary>
    ''' Full path of the template database, built in Load from the start directory and DataCon2's
    ''' original data source.
    ''' </summary>
    Dim gm_str_fileTemplateName As String
    ''' <summary>
    ''' Save target; it starts as the working file itself, which the window title shows, and is
    ''' replaced by the name chosen in the save dialog on close.
    ''' </summary>
    Dim gm_str_fileTargetName As String
    ''' <summary>
    ''' Temporary copy of the template that DataCon2 is pointed at; it holds the session's data
    ''' until it is copied out on close.
    ''' </summary>
    Dim gm_str_fileWorkingName As String
    Dim gm_str_fileWorkingNameWithPath As String
    ''' <summary>
    ''' Deleted in frmDruck_Closed just before the working file.
    ''' </summary>
    Dim gm_str_DummyNameWithPath As String
    ''' <summary>
    ''' When True, closing the form asks whether to save; a successful save resets it.
    ''' </summary>
    Dim gm_bool_workHasChanged As Boolean
    Dim gm_int32_unique As Int32
    Dim gm_int_page As Int16
    Dim gm_bool_newPage As Boolean
    Friend WithEvents gm_MenuItemExport As System.Windows.Forms.MenuItem
    Friend WithEvents Label_hiddenForFocus As System.Windows.Forms.Label
    Dim gm_bool_newDB As Boolean
#End Region

#Region " Vom Windows Form Designer generierter Code "

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ddlSp03 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp04 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp05 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp07 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp06 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp14 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp13 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp12 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp11 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp10 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp09 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp08 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp21 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp20 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp19 As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSp18 As System.Windows.Forms.ComboBox
    Friend WithEvents ItemRand As System.Windows.Forms.MenuItem

#End Region

#Region "Eventhandler des Hauptfensters"
    Private Sub frmDruck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The attempt counter also supplies the three-digit number used in both the log file name
        ' and the working file name.
        Dim int16_NumberOfTries As Int16
        Dim bool_separatorColumnFound As Boolean
        Dim bool_LoopControl As Boolean
        int16_NumberOfTries = 0
        Dim str_uniqueFileName As String
        str_uniqueFileName = ""
        bool_LoopControl = True
        ' Tries logFile_000.txt, logFile_001.txt and so on up to logFile_999.txt until one opens.
        ' A name that fails to open, for example because another process holds it, moves on to the
        ' next number. If none opens, the program runs without a log.
        While bool_LoopControl
            'print-logging file
            str_uniqueFileName = int16_NumberOfTries.ToString.PadLeft(3, "0"c)
            Try
                ' The True argument opens the file for appending, so a reused number keeps the
                ' entries already in it.
                gm_logFile = My.Computer.FileSystem.OpenTextFileWriter(gm_str_startDirectory & "\logFile_" & str_uniqueFileName & ".txt", True)
                gm_logFile.WriteLine("This is the S-LabelCreator logging file from the : " & System.DateTime.UtcNow.ToString)
            Catch ex As Exception
                ' CShort brings the sum back to Int16, because adding the Integer literal 1 widens
                ' it to Integer.
                int16_NumberOfTries = CShort(int16_NumberOfTries + 1)
                If int16_NumberOfTries > 999 Then
                    gm_logFile = System.IO.StreamWriter.Null
                    Exit While
                End If
                Continue While
            End Try
            ' Reached only after a successful open, which ends the loop.
            Exit While
        End While

        gm_str_nameOfDataSourceOfSLCDB = gm_str_startDirectory & "\" & frmStart.DataCon.DataSource
        gm_str_fileTemplateName = gm_str_startDirectory & "\" & Me.DataCon2.DataSource
        ' Reuses the log number: if logFile_000.txt is locked and logFile_001.txt opens, the
        ' working copy is work_001.tmp. If no log opens, the last try left "999", giving
        ' work_999.tmp.
        gm_str_fileWorkingName = gm_str_currentDirectory & "\work_" & str_uniqueFileName & ".tmp"

        gm_str_fileWorkingNameWithPath = gm_str_fileWorkingName
        gm_str_fileTargetName = gm_str_fileWorkingName
        Dim OleDbConnStringBuilder As OleDbConnectionStringBuilder
        OleDbConnStringBuilder = New OleDbConnectionStringBuilder
        ' The builder parses DataCon2's current connection string, so only the data source is
        ' swapped and the provider and other options are kept.
        OleDbConnStringBuilder.ConnectionString = DataCon2.ConnectionString
        Try
            ' Overwrites any leftover working file of the same name. If the copy throws, the data
            ' source and connection string below stay unchanged, so DataCon2 keeps its original
            ' source.
            System.IO.File.Copy(gm_str_fileTemplateName, gm_str_fileWorkingName, True)
            OleDbConnStringBuilder.DataSource = gm_str_fileWorkingName
            Me.Text = "S-LabelCreator (DB - " & gm_str_fileTargetName & ")"
            Me.DataCon2.ConnectionString = OleDbConnStringBuilder.ConnectionString
        Catch ex As Exception
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : file error | by reading topening the file | error message = " & ex.Message.ToString)
        End Try
        ' The slot read runs after DataCon2 is repointed, so it reads the working copy. Both reads
        ' set gm_str_datum, and the slot read runs second, so its date wins when both are present.
        read_versionInfos()
        read_versionInfos_Slot()
        Try
            Dim DataDrSta As System.Data.OleDb.OleDbDataReader
            frmStart.DataCmd.CommandText = "SELECT str_actualLanguage FROM tblInfo"
            ' The catch closes the connection itself because the reader, which would close it, may
            ' never have been created.
            frmStart.DataCon.Open()
            DataDrSta = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)
            If DataDrSta.Read Then
                ' A NULL value or an empty table leaves gm_str_Language as it was.
                If DataDrSta.IsDBNull(0) = True Then
                Else
                    gm_str_Language = DataDrSta.GetString(0)
                    ' TrimEnd removes the trailing spaces that a fixed-width CHAR column pads its
                    ' value with.
                    gm_str_Language = gm_str_Language.TrimEnd()
                End If
            End If
            DataDrSta.Close()
        Catch ex As Exception
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : data-base error | by reading actual Language | error message = " & ex.Message.ToString)
        End Try

        ' Any exception in this read, not only a missing column, clears the flag and leads to the
        ' ALTER TABLE attempt below.
        bool_separatorColumnFound = True
        Try
            Dim DataDrSta As System.Data.OleDb.OleDbDataReader
            frmStart.DataCmd.CommandText = "SELECT str_separator FROM tblInfo"
            frmStart.DataCon.Open()
            DataDrSta = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)
            If DataDrSta.Read Then
                If DataDrSta.IsDBNull(0) = True Then
                Else
                    frmStart.g_str_Separator = DataDrSta.GetString(0)
                    frmStart.g_str_Separator = frmStart.g_str_Separator.TrimEnd()
                End If
            End If
            DataDrSta.Close()
        Catch ex As Exception
            frmStart.DataCon.Close()
            bool_separatorColumnFound = False
        End Try
        If (bool_separatorColumnFound = False) Then
            Try
                ' Adds the column as CHAR(10). The ";" default is set only in memory and is not
                ' written into the new column.
                frmStart.DataCmd.CommandText = "ALTER TABLE tblInfo ADD str_separator CHAR(10)"
                frmStart.DataCon.Open()
                frmStart.DataCmd.ExecuteNonQuery()
                frmStart.g_str_Separator = ";"
                frmStart.DataCon.Close()
            Catch ex As Exception
                frmStart.DataCon.Close()
                gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : data-base error | by creating the column str_separator | error message = " & ex.Message.ToString)
            End Try
        End If

        ' A snapshot taken at load; set_Separator later changes only frmStart's value, not this
        ' field.
        gm_str_separator = frmStart.g_str_Separator

        ' The language read above selects the text for the next two calls.
        read_LanguageMenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        ' Printing margins are in hundredths of an inch: left 51 (about 0.51 in), right 0, top 67
        ' (about 0.67 in), bottom 0.
        MyPrintForm.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(51, 0, 67, 0)
    End Sub

    ''' <summary>
    ''' Runs after the form has closed, and ends the whole application through Application.Exit, not
    ''' just this form.
    ''' </summary>
    Private Sub frmDruck_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim SaveFileDialog As New System.Windows.Forms.SaveFileDialog
        Dim int_messageboxResult As Integer
        Dim bool_saveFailed As Boolean = False
        SaveFileDialog.Filter = "Microsoft Access Database (*.mdb)|*.mdb"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.RestoreDirectory = True

        ' With no changes there is no prompt, and the working copy is deleted below.
        If (gm_bool_workHasChanged = True) Then
            int_messageboxResult = MsgBox("Save the actual data ?", MsgBoxStyle.YesNo)
            If (int_messageboxResult = MsgBoxResult.Yes) Then
                Try
                    ' If the dialog is cancelled, nothing is saved and the working copy is still
                    ' deleted below. If the copy fails, the working copy is kept and named.
                    If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        gm_str_fileTargetName = SaveFileDialog.FileName
                        ' The True argument overwrites an existing file at the chosen target.
                        System.IO.File.Copy(gm_str_fileWorkingName, gm_str_fileTargetName, True)
                        gm_bool_workHasChanged = False
                        MenuItemSave.Enabled = True
                    End If
                Catch ex As Exception
                    gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : error by saving the database" & ex.Message.ToString)
                    bool_saveFailed = True
                    MsgBox("The data could not be saved : " & ex.Message & vbCrLf & "They are kept in " & gm_str_fileWorkingNameWithPath, MsgBoxStyle.Exclamation)
                End Try
            End If
        End If
        Try
            ' Both deletes share one Try, so if the first throws, the working copy is not deleted.
            ' File.Delete does not throw when the file simply does not exist.
            System.IO.File.Delete(gm_str_DummyNameWithPath)
            If Not bool_saveFailed Then System.IO.File.Delete(gm_str_fileWorkingNameWithPath)
        Catch ex As Exception
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : Error by deleting the template databases | message = " & ex.Message.ToString)
        End Try
        ' Written last, before the log is closed.
        gm_logFile.WriteLine("Application closed at : " & System.DateTime.UtcNow.ToString)
        gm_logFile.Close()
        Application.Exit()
    End Sub
#End Region

#Region "public functions and methods"
    ''' <summary>
    ''' Changes only the shared frmStart value; this form's gm_str_separator, copied in Load, is not
    ''' updated.
    ''' </summary>
    Public Sub set_Separator(ByVal the_str_separator As String)
        frmStart.g_str_Separator = the_str_separator
    End Sub

    ''' <summary>
    ''' Reads the first tblInfo row of the main database through frmStart's connection. Each field
    ''' is set only when its column is not NULL; otherwise it keeps its previous value. The catch
    ''' closes the connection because the reader may not exist.
    ''' </summary>
    Public Sub read_versionInfos()
        'Lesen der DBVersion
        Try
            Dim DataDrSta As OleDbDataReader
            frmStart.DataCmd.CommandText = "SELECT Release, Datum, author FROM tblInfo"
            frmStart.DataCon.Open()
            DataDrSta = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)
            If DataDrSta.Read Then
                If DataDrSta.IsDBNull(0) = True Then
                Else
                    gm_str_version_DB = DataDrSta.GetString(0)
                End If
                If DataDrSta.IsDBNull(1) = True Then
                Else
                    gm_str_datum = DataDrSta.GetDateTime(1).ToString()
                End If
                If DataDrSta.IsDBNull(2) = True Then
                Else
                    gm_str_author_DB = DataDrSta.GetString(2)
                End If
            End If
            DataDrSta.Close()
        Catch ex As Exception
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : data-base error | by reading the version-infos : " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query on DataCon2, which Load has already pointed at the working copy. It
    ''' fills the slot fields but shares gm_str_datum with read_versionInfos, overwriting that date
    ''' when the column is not NULL.
    ''' </summary>
    Public Sub read_versionInfos_Slot()
        'Lesen der DBVersion
        Try
            Dim DataDrSta As OleDbDataReader
            DataCmd2.CommandText = "SELECT Release, Datum, author FROM tblInfo"
            DataCon2.Open()
            DataDrSta = DataCmd2.ExecuteReader(CommandBehavior.CloseConnection)
            If DataDrSta.Read Then
                If DataDrSta.IsDBNull(0) = True Then
                Else
                    gm_str_version_slot = DataDrSta.GetString(0)
                End If
                If DataDrSta.IsDBNull(1) = True Then
                Else
                    gm_str_datum = DataDrSta.GetDateTime(1).ToString()
                End If
                If DataDrSta.IsDBNull(2) = True Then
                Else
                    gm_str_author_slot = DataDrSta.GetString(2)
                End If
            End If
            DataDrSta.Close()
        Catch ex As Exception
            DataCon2.Close()
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : data-base error | by reading the version-infos : " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows one language menu item per tblLanguage row, in reader order, using up to eight fixed
    ''' items.
    ''' </summary>
    Public Sub read_LanguageMenueItems()
        Dim int_count As Integer
        'Lesen der MenueItems
        Try
            Dim DataDrSta As OleDb.OleDbDataReader
            frmStart.DataCmd.CommandText = "SELECT str_LanguageShort, str_Language FROM tblLanguage"
            frmStart.DataCon.Open()
            DataDrSta = frmStart.DataCmd.ExecuteReader(CommandBehavior.CloseConnection)

            'Items der Sprachenauswahl ausblenden
            MenuItemLanguage1.Visible = False
            MenuItemLanguage2.Visible = False
            MenuItemLanguage3.Visible = False
            MenuItemLanguage4.Visible = False
            MenuItemLanguage5.Visible = False
            MenuItemLanguage6.Visible = False
            MenuItemLanguage7.Visible = False
            MenuItemLanguage8.Visible = False
            int_count = 1

            Do While DataDrSta.Read()
                If int_count = 1 Then
                    ' The item text comes from column 1, the str_Language name.
                    MenuItemLanguage1.Text = DataDrSta.GetString(1)
                    MenuItemLanguage1.Visible = True
                End If
                If int_count = 2 Then
                    MenuItemLanguage2.Text = DataDrSta.GetString(1)
                    MenuItemLanguage2.Visible = True
                End If
                If int_count = 3 Then
                    MenuItemLanguage3.Text = DataDrSta.GetString(1)
                    MenuItemLanguage3.Visible = True
                End If
                If int_count = 4 Then
                    MenuItemLanguage4.Text = DataDrSta.GetString(1)
                    MenuItemLanguage4.Visible = True
                End If
                If int_count = 5 Then
                    MenuItemLanguage5.Text = DataDrSta.GetString(1)
                    MenuItemLanguage5.Visible = True
                End If
                If int_count = 6 Then
                    MenuItemLanguage6.Text = DataDrSta.GetString(1)
                    MenuItemLanguage6.Visible = True
                End If
                If int_count = 7 Then
                    MenuItemLanguage7.Text = DataDrSta.GetString(1)
                    MenuItemLanguage7.Visible = True
                End If
                ' ">= 8" makes every row from the eighth on rewrite item 8, so the last row wins:
                ' with 10 rows, item 8 shows the tenth name.
                If int_count >= 8 Then
                    MenuItemLanguage8.Text = DataDrSta.GetString(1)
                    MenuItemLanguage8.Visible = True
                End If
                int_count = 1 + int_count
            Loop
            DataDrSta.Close()
        Catch ex As Exception
            ' A NULL name makes GetString throw, which ends the loop; items already set stay
            ' visible.
            frmStart.DataCon.Close()
            gm_logFile.WriteLine(System.DateTime.UtcNow.ToString & " : DB-Lesefehler | Init Label : " & ex.Message.ToString)
        End Try
    End Sub

#End Region

End Class
