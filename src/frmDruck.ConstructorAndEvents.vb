' Sets up the print form's shared state and handles its menu items and its 28 slot drop-down
' lists. The constructor fills the gm_ fields with default language, version, address, path and
' flag values before the controls are built. The border menu item toggles the frame of controls
' whose names begin with "bor" or "bol", then writes the new flag into tblInfo and tblSlot through
' DataCmd2 and DataCon2. Each language item makes its caption the current language and reloads the
' menu texts, and the info item opens a modal frmInfo sized from the active form and the screen.
' Each drop-down handler uses gm_bool_newPage and gm_bool_newDB to choose between adding a control
' from the slot, doing nothing, and replacing its control.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Diagnostics.Debug
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

Imports System.Type
Imports System.RuntimeTypeHandle

Imports System.Data.OleDb
Imports System.Convert
Imports System.reflection
Imports Microsoft.VisualBasic
Imports System.Resources

Imports VB = Microsoft.VisualBasic
Imports TMGDevelopment.printform

#End Region


Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' These defaults are assigned before InitializeComponent, so any event handler that the
        ' designer code triggers while creating the controls already finds the flags, page number
        ' and paths set.
        CompilationConfiguration = "release"
        gm_str_Language = "English"
        gm_str_version_DB = "0"
        gm_str_version_slot = "0"
        gm_str_versionText_DB = "V"
        gm_str_versionText_slot = "V"
        gm_str_author_DB = "Max"
        gm_str_author_slot = "Max"
        gm_str_datum = "heute"
        gm_str_street = "Musterweg 1"
        gm_str_commune = "1000 Musterstadt"
        gm_str_country = "Schweiz"
        gm_str_closebutton = "Schliessen"
        gm_str_separator = "Schliessen"
        ' Both the start and current directory take the process working directory at construction
        ' time; they are plain strings and do not follow later changes of the working directory.
        gm_str_startDirectory = Directory.GetCurrentDirectory()
        gm_str_nameOfDataSourceOfSLCDB = ""
        gm_str_currentDirectory = Directory.GetCurrentDirectory()
        gm_str_fileTemplateName = ""
        gm_str_fileTargetName = ""
        gm_str_fileWorkingName = ""
        gm_str_fileWorkingNameWithPath = ""
        ' Built by plain concatenation from gm_str_currentDirectory: with C:\Work the result is
        ' C:\Work\dummy.tmp, while a drive root such as C:\ gives C:\\dummy.tmp.
        gm_str_DummyNameWithPath = gm_str_currentDirectory & "\dummy.tmp"
        gm_bool_workHasChanged = False
        gm_int32_unique = 0
        ' Page counting starts at 1, and both gm_bool_newPage and gm_bool_newDB start False, so
        ' the drop-down handlers take the replace-control path until other code sets one of the
        ' flags.
        gm_int_page = 1
        gm_bool_newPage = False
        gm_bool_newDB = False

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer components are released only when disposing is True; MyBase.Dispose runs in
        ' both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Constructors "

#Region " Sections "

#End Region

#End Region

#Region " Methods "

#Region " Sections "

    ''' <summary>
    ''' Flips the border menu item and applies its new Checked state in two places: the border style
    ''' of matching controls on the form and the Rand flags stored in the database.
    ''' </summary>
    Private Sub ItemRand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemRand.Click

        ' Declared As Object, so Name, BorderStyle and SendToBack are resolved by late binding at
        ' run time; every control whose name matches a prefix must offer a BorderStyle property
        ' and a SendToBack method.
        Dim _CurrentControlObj As Object
        Dim _CurrentControlObj2 As Object

        ' Toggle the status of Checked property.

        If ItemRand.Checked Then
            ItemRand.Checked = False

            ' Only direct children of the form are visited; controls inside panels or group
            ' boxes keep their border.
            ' A copy of Controls is walked, since SendToBack moves a label to its end.
            For Each _CurrentControlObj In New ArrayList(Controls)
                ' Mid with start 1 and length 3 returns the first three characters of the name, so
                ' "borTitle", "bolLeft" and "border" all match, while a two-letter name such as
                ' "bo" never does.
                If Mid(_CurrentControlObj.Name, 1, 3) = "bor" Then
                    _CurrentControlObj.BorderStyle = BorderStyle.None
                    ' Each control that is given or loses a frame is moved to the back of the
                    ' z-order, so overlapping controls are drawn over it.
                    _CurrentControlObj.SendToBack()
                End If
                ' The two prefix tests have identical bodies, and a name can start with only one
                ' of them, so no control is changed twice in one pass.
                If Mid(_CurrentControlObj.Name, 1, 3) = "bol" Then
                    _CurrentControlObj.BorderStyle = BorderStyle.None
                    _CurrentControlObj.SendToBack()
                End If
            Next

        Else
            ' The same prefix tests follow, but here the matching controls get a single-line
            ' frame.
            ItemRand.Checked = True

            For Each _CurrentControlObj2 In New ArrayList(Controls)
                If Mid(_CurrentControlObj2.Name, 1, 3) = "bor" Then
                    _CurrentControlObj2.BorderStyle = BorderStyle.FixedSingle
                    _CurrentControlObj2.SendToBack()
                End If
                If Mid(_CurrentControlObj2.Name, 1, 3) = "bol" Then
                    _CurrentControlObj2.BorderStyle = BorderStyle.FixedSingle
                    _CurrentControlObj2.SendToBack()
                End If
            Next

        End If


        'Update tblInfo
        Try
            ' CStr of a Boolean yields "True" or "False", so a checked item produces UPDATE
            ' tblInfo SET Rand = True. With no WHERE clause, every row of tblInfo receives the
            ' value.
            DataCmd2.CommandText = _
            "UPDATE tblInfo" & _
                " SET" & _
                    " Rand" & " = " & CStr(ItemRand.Checked) & _
                ""

            ' The connection is opened once and both statements run on it. The second update is
            ' reached only if the open and the first update succeeded.
            DataCon2.Open()
            DataCmd2.ExecuteNonQuery()


            'Update tblSlot
            DataCmd2.CommandText = _
            "UPDATE tblSlot" & _
                " SET" & _
                    " binaer_Rand" & " = " & CStr(ItemRand.Checked) & _
                ""

            ' The same value goes into the binaer_Rand column of every row of tblSlot.
            DataCmd2.ExecuteNonQuery()
            DataCon2.Close()
        Catch ex As Exception
            ' Close also runs on the error path, and closing an OleDbConnection that never opened
            ' is allowed. If only the second statement failed, tblInfo already holds the new value
            ' while tblSlot does not.
            DataCon2.Close()
            'Fehlermeldung
            MessageBox.Show("Schreiben Rand ja/nein | Fehler beim Update von tblInfo : " + ex.Message)
            ' The border styles and the Checked state changed above stay as they are after the
            ' message. The next click therefore computes its state from the menu item, not from
            ' the database.
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The menu item's caption is used as the language key exactly as shown, so the menu text is
    ''' what reaches the reading and update routines. All four calls receive the new gm_str_Language
    ''' and run in this order: remove, read, write, then UpdateLanguage.
    ''' </summary>
    Private Sub MenuItemLanguage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage1.Click
        gm_str_Language = MenuItemLanguage1.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    ''' <summary>
    ''' Language items 2 to 8 repeat the handler above. Only the menu item whose Text is read
    ''' differs, so changing the shared sequence means editing all eight handlers.
    ''' </summary>
    Private Sub MenuItemLanguage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage2.Click
        gm_str_Language = MenuItemLanguage2.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage3.Click
        gm_str_Language = MenuItemLanguage3.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage4.Click
        gm_str_Language = MenuItemLanguage4.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage5.Click
        gm_str_Language = MenuItemLanguage5.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage6.Click
        gm_str_Language = MenuItemLanguage6.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage7.Click
        gm_str_Language = MenuItemLanguage7.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub MenuItemLanguage8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLanguage8.Click
        gm_str_Language = MenuItemLanguage8.Text
        remove_MenueItems()
        read_ModulTypeMenueItems(gm_str_Language)
        write_MenueItemsToTheObjects(gm_str_Language)
        UpdateLanguage(gm_str_Language)
    End Sub

    Private Sub ItemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemInfo.Click
        ' ActiveForm is the application's currently active form, which need not be this one. Its
        ' position and size are narrowed from Integer to Short, so a value outside -32768 to 32767
        ' raises an OverflowException before the dialog is built.
        Dim i_parentfrmLeft As Short = ActiveForm.Left
        Dim i_parentfrmTop As Short = ActiveForm.Top
        Dim i_parentfrmHeight As Short = ActiveForm.Size.Height
        Dim i_parentfrmWidth As Short = ActiveForm.Size.Width
        Dim i_screenHeight As Short
        Dim i_screenWidth As Short

        ' The working area of the primary screen excludes docked taskbars. Its height and width go
        ' to frmInfo together with the parent's bounds, so that frmInfo can place itself from
        ' both.
        With Screen.PrimaryScreen.WorkingArea
            i_screenHeight = .Height
            i_screenWidth = .Width
        End With

        ' Each version label is joined to its number with a single space; with the constructor
        ' defaults both read "V 0".
        Dim infoform As New frmInfo(gm_str_versionText_DB + " " + gm_str_version_DB, _
                                    gm_str_versionText_slot + " " + gm_str_version_slot, _
                                    gm_str_street, _
                                    gm_str_commune, _
                                    gm_str_country, _
                                    gm_str_closebutton, _
                                    i_parentfrmLeft, i_parentfrmTop, i_parentfrmHeight, i_parentfrmWidth, i_screenHeight, i_screenWidth)
        ' Passing Me makes this form the owner. ShowDialog blocks here until the info form is
        ' closed.
        infoform.ShowDialog(Me)
    End Sub


#End Region

#End Region

#Region " Properties "


#End Region

#Region " Events "

#Region " Sections "

    ''' <summary>
    ''' gm_bool_newPage takes priority: while it is set, a new selection only adds a control built
    ''' from the slot, whatever gm_bool_newDB holds.
    ''' </summary>
    Private Sub ddlSp01_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp01.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp01)
        Else
            ' This is reached only when gm_bool_newPage is False. A set gm_bool_newDB then ends
            ' the handler before anything is removed or stored.
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp01)
            ' updateSlotControl runs between removal and addition, so add_NewControl is called
            ' only after the slot has taken the new selection.
            updateSlotControl(ddlSp01)
            add_NewControl(ddlSp01)
        End If
    End Sub

    ''' <summary>
    ''' Lists 02 to 21 and 23 to 28 repeat the ddlSp01 handler, each with its own list; only ddlSp22
    ''' differs.
    ''' </summary>
    Private Sub ddlSp02_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp02.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp02)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp02)
            updateSlotControl(ddlSp02)
            add_NewControl(ddlSp02)
        End If
    End Sub

    Private Sub ddlSp03_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp03.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp03)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp03)
            updateSlotControl(ddlSp03)
            add_NewControl(ddlSp03)
        End If
    End Sub

    Private Sub ddlSp04_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp04.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp04)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp04)
            updateSlotControl(ddlSp04)
            add_NewControl(ddlSp04)
        End If
    End Sub

    Private Sub ddlSp05_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp05.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp05)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp05)
            updateSlotControl(ddlSp05)
            add_NewControl(ddlSp05)
        End If
    End Sub

    Private Sub ddlSp06_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp06.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp06)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp06)
            updateSlotControl(ddlSp06)
            add_NewControl(ddlSp06)
        End If
    End Sub

    Private Sub ddlSp07_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp07.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp07)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp07)
            updateSlotControl(ddlSp07)
            add_NewControl(ddlSp07)
        End If
    End Sub

    Private Sub ddlSp08_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp08.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp08)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp08)
            updateSlotControl(ddlSp08)
            add_NewControl(ddlSp08)
        End If
    End Sub

    Private Sub ddlSp09_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp09.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp09)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp09)
            updateSlotControl(ddlSp09)
            add_NewControl(ddlSp09)
        End If
    End Sub

    Private Sub ddlSp10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp10.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp10)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp10)
            updateSlotControl(ddlSp10)
            add_NewControl(ddlSp10)
        End If
    End Sub

    Private Sub ddlSp11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp11.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp11)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp11)
            updateSlotControl(ddlSp11)
            add_NewControl(ddlSp11)
        End If
    End Sub

    Private Sub ddlSp12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp12.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp12)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp12)
            updateSlotControl(ddlSp12)
            add_NewControl(ddlSp12)
        End If
    End Sub

    Private Sub ddlSp13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp13.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp13)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp13)
            updateSlotControl(ddlSp13)
            add_NewControl(ddlSp13)
        End If
    End Sub

    Private Sub ddlSp14_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp14.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp14)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp14)
            updateSlotControl(ddlSp14)
            add_NewControl(ddlSp14)
        End If
    End Sub

    Private Sub ddlSp15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp15.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp15)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp15)
            updateSlotControl(ddlSp15)
            add_NewControl(ddlSp15)
        End If
    End Sub


    Private Sub ddlSp16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp16.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp16)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp16)
            updateSlotControl(ddlSp16)
            add_NewControl(ddlSp16)
        End If
    End Sub

    Private Sub ddlSp17_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp17.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp17)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp17)
            updateSlotControl(ddlSp17)
            add_NewControl(ddlSp17)
        End If
    End Sub

    Private Sub ddlSp18_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp18.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp18)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp18)
            updateSlotControl(ddlSp18)
            add_NewControl(ddlSp18)
        End If
    End Sub

    Private Sub ddlSp19_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp19.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp19)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp19)
            updateSlotControl(ddlSp19)
            add_NewControl(ddlSp19)
        End If
    End Sub

    Private Sub ddlSp20_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp20.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp20)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp20)
            updateSlotControl(ddlSp20)
            add_NewControl(ddlSp20)
        End If
    End Sub

    Private Sub ddlSp21_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp21.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp21)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp21)
            updateSlotControl(ddlSp21)
            add_NewControl(ddlSp21)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other lists, ddlSp22 does not leave when gm_bool_newDB is set.
    ''' </summary>
    Private Sub ddlSp22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp22.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp22)
        Else
            If gm_bool_newDB Then
                ' With gm_bool_newDB set, the new selection is still stored through
                ' updateSlotControl. Only the removal and re-adding of the control are skipped.
                updateSlotControl(ddlSp22)
            Else
                remove_Control(ddlSp22)
                updateSlotControl(ddlSp22)
                add_NewControl(ddlSp22)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The handlers return to the common pattern from here: a set gm_bool_newDB ends the handler
    ''' before any slot update.
    ''' </summary>
    Private Sub ddlSp23_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp23.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp23)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp23)
            updateSlotControl(ddlSp23)
            add_NewControl(ddlSp23)
        End If
    End Sub

    Private Sub ddlSp24_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp24.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp24)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp24)
            updateSlotControl(ddlSp24)
            add_NewControl(ddlSp24)
        End If
    End Sub

    Private Sub ddlSp25_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp25.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp25)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp25)
            updateSlotControl(ddlSp25)
            add_NewControl(ddlSp25)
        End If
    End Sub

    Private Sub ddlSp26_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp26.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp26)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp26)
            updateSlotControl(ddlSp26)
            add_NewControl(ddlSp26)
        End If
    End Sub

    Private Sub ddlSp27_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp27.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp27)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp27)
            updateSlotControl(ddlSp27)
            add_NewControl(ddlSp27)
        End If
    End Sub

    ''' <summary>
    ''' This is the last list in the series. While gm_bool_newDB is set and gm_bool_newPage is not,
    ''' it leaves both controls and slot unchanged.
    ''' </summary>
    Private Sub ddlSp28_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSp28.SelectedIndexChanged
        If gm_bool_newPage Then
            add_NewControlFromSCLslot(ddlSp28)
        Else
            If gm_bool_newDB Then
                Exit Sub
            End If
            remove_Control(ddlSp28)
            updateSlotControl(ddlSp28)
            add_NewControl(ddlSp28)
        End If
    End Sub

#End Region

#End Region

End Class
