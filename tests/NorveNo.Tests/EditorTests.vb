''' <summary>
''' Drives the label editor form through the Desktop helper, whose Folder holds the databases and
''' the work files, and then checks both the screen and the rows stored in those files. Each test
''' works inside its own Desktop in a Using block. Most tests first pick a module type in a slot's
''' dropdown. That draws a strip of controls named by the slot's prefix (txtSpNN, lblSpNN, bolSpNN)
''' and writes one tblFeldinhalt row per field into the work file. A test then acts on a field or a
''' menu item. Answers to dialogs and messages are registered before the click that shows them,
''' because a modal dialog would otherwise block the test.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' The work file's number follows the log file's: 000 is the first free log name in a fresh
    ''' folder, and the second part of the first test gets 999 once every name is taken.
    ''' </summary>
    Private Const Work As String = "work_000.tmp"

    <Fact>
    Public Sub TheEditorLoadsItsWorkFilesLanguageAndModuleTypes()
        Using desktop As New Desktop
            ' A separator other than the fallback, so the last assertion shows that the editor
            ' reads tblInfo when it starts.
            desktop.Execute("SLCDB.mdb", "UPDATE tblInfo SET str_separator = ':'")
            Dim editor As frmDruck = desktop.OpenEditor()
            ' The log and the work file share the number 000.
            Assert.True(File.Exists(Path.Combine(desktop.Folder, "logFile_000.txt")))
            Assert.True(File.Exists(Path.Combine(desktop.Folder, Work)))
            ' The caption ends with the work file's name in parentheses.
            Assert.EndsWith("work_000.tmp)", editor.Text)
            ' The first entry, "-", stands for an empty slot, followed by the module types in the
            ' stored language; the check uses slot 28, so the lists are filled beyond the first
            ' slots.
            Assert.Equal({"-", "Input module 8DI", "Output module 8DO"}, editor.ddlSp28.Items.Cast(Of String)())
            Assert.Equal({"English", "Deutsch"}, {editor.MenuItemLanguage1.Text, editor.MenuItemLanguage2.Text})
            ' Only two languages are stored, so the menu hides the third language item.
            Assert.False(editor.MenuItemLanguage3.Visible)
            Assert.Equal("File", editor.ItemDatei.Text)
            Assert.Equal(":", desktop.Start.g_str_Separator)
        End Using

        ' Where none of the log names opens, the editor still starts, without a log.
        Using desktop As New Desktop
            ' A directory with each log name makes every name from 000 to 999 fail to open as a
            ' file.
            For number As Integer = 0 To 999
                Directory.CreateDirectory(Path.Combine(desktop.Folder, "logFile_" & number.ToString("000") & ".txt"))
            Next
            ' The work file then takes the last tried number.
            Assert.EndsWith("work_999.tmp)", desktop.OpenEditor().Text)
            ' The lists are still filled, so starting went on without a log.
            Assert.Equal(3, desktop.Editor.ddlSp28.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AnOlderInfoTableGetsTheSeparatorColumnAndSemicolon()
        Using desktop As New Desktop
            ' Dropping the column gives the shape of an older info table.
            desktop.Execute("SLCDB.mdb", "ALTER TABLE tblInfo DROP COLUMN str_separator")
            desktop.OpenEditor()
            ' With the column re-added but empty, the editor falls back to ";" in memory and
            ' leaves the stored value null.
            Assert.Equal(";", desktop.Start.g_str_Separator)
            Assert.Equal(DBNull.Value, desktop.Value("SLCDB.mdb", "SELECT str_separator FROM tblInfo"))
        End Using
    End Sub

    <Fact>
    Public Sub PickingAModuleTypeDrawsItsNumberedStripAndStoresIt()
        ' Kept so that the Finally block restores the culture whether or not an assertion fails.
        Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        ' A culture with a decimal comma and an offset with a fraction.
        Globalization.CultureInfo.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using desktop As New Desktop
                ' A fractional offset under a decimal-comma culture shows whether the value
                ' survives both drawing and storing.
                desktop.Execute("SLCDB.mdb", "UPDATE tblModultyp SET double_Offset = 2.5")
                Dim editor As frmDruck = desktop.OpenEditor()
                desktop.Pick(editor.ddlSp10, "Input module 8DI")
                Dim strip As List(Of Control) = desktop.Strip("txtSp10")
                ' Texts are numbered from the slot: slot 10 shows "Slot 9" and addresses from 144,
                ' while slot 1 in the export test shows "Slot 0" and address 0.
                Assert.Equal({"8DI", "Slot 9", "I 144", "I 145", "I 146", "I 147", "Note"}, strip.Select(Function(c) c.Text))
                ' The first field, the type's short name, can't be edited, while the slot and
                ' address fields can.
                Assert.Equal({False, True, True}, strip.Take(3).Select(Function(c) c.Enabled))
                ' Eight line labels frame the seven text fields.
                Assert.Equal(8, desktop.Strip("lblSp10").Count)
                Assert.Single(desktop.Strip("bolSp10"))
                ' The stored 2.5 shows that the comma culture did not alter the offset.
                Assert.Equal({"Input module 8DI", 2.5}, desktop.Rows(Work, "SELECT str_Modultyp, double_Offset FROM tblSlot WHERE longint_Position = 10").Single())
                ' One tblFeldinhalt row per field of the strip.
                Assert.Equal(7L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt WHERE iidSlot = 10"))

                ' Another type replaces the strip, which now has five fields.
                desktop.Pick(editor.ddlSp10, "Output module 8DO")
                Assert.Equal({"8DO", "Slot 9", "O 144", "O 145", "Note"}, desktop.Strip("txtSp10").Select(Function(c) c.Text))
                ' Still one bolSp10 control, so the old strip's controls were removed, not kept
                ' beside the new ones.
                Assert.Single(desktop.Strip("bolSp10"))
                ' The stored rows were replaced as well, and their positions give the same order
                ' as the screen.
                Assert.Equal({"8DO", "Slot 9", "O 144", "O 145", "Note"}, desktop.Rows(Work, "SELECT str_Feldinhalt FROM tblFeldinhalt WHERE iidSlot = 10 ORDER BY double_Zeilenposition").Select(Function(r) r(0)))
            End Using
        Finally
            Globalization.CultureInfo.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub TypingIntoAFieldStoresItsText()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' Field index 2 is stored at double_Zeilenposition 6 and index 3 at 8, with the line
            ' labels at the odd positions between them.
            Dim field As Control = Focused(desktop, "txtSp01", 2)
            ' Setting Text runs the field's change handler, which writes the row at once, without
            ' a save.
            field.Text = "I 0 pump"
            Assert.Equal("I 0 pump", desktop.Value(Work, "SELECT str_Feldinhalt FROM tblFeldinhalt WHERE iidSlot = 1 AND double_Zeilenposition = 6"))
            ' The caption's trailing "*" marks unsaved changes.
            Assert.EndsWith("*)", editor.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FontOfAFieldIsShownAndStored()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            Dim field As Control = Focused(desktop, "txtSp01", 2)
            ' Bold is FontStyle value 1, which is what byte_Schriftstyle holds below.
            desktop.AnswerDialog(Of FontDialog)(Sub(d) d.Font = New Font(FontFamily.GenericSerif, 12, FontStyle.Bold))
            ' This item acts only on the focused field.
            editor.ItemSchriftartFeld.PerformClick()
            Assert.Equal(12, field.Font.SizeInPoints)
            Assert.Equal({field.Font.Name, 12.0, 1L}, desktop.Rows(Work, "SELECT str_Schriftart, single_Schriftgrad, byte_Schriftstyle FROM tblFeldinhalt WHERE iidSlot = 1 AND double_Zeilenposition = 6").Single())
            ' The next field, at position 8, keeps its 7-point size.
            Assert.Equal(7.0, desktop.Value(Work, "SELECT single_Schriftgrad FROM tblFeldinhalt WHERE iidSlot = 1 AND double_Zeilenposition = 8"))
        End Using
    End Sub

    <Fact>
    Public Sub FontColourOfAColumnIsShownAndStored()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' A second slot is filled so that the test can show the column command stays inside
            ' slot 1.
            desktop.Pick(editor.ddlSp02, "Input module 8DI")
            Focused(desktop, "txtSp01", 2)
            desktop.AnswerDialog(Of ColorDialog)(Sub(d) d.Color = Color.FromArgb(200, 10, 20))
            editor.ItemSchriftfarbeSpalte.PerformClick()
            ' Every control of the strip takes the colour, the disabled type field included.
            Assert.All(desktop.Strip("txtSp01"), Sub(c) Assert.Equal(Color.FromArgb(200, 10, 20).ToArgb(), c.ForeColor.ToArgb()))
            Assert.Equal(Color.Black.ToArgb(), desktop.Strip("txtSp02")(2).ForeColor.ToArgb())
            ' All seven rows of slot 1 store the three colour bytes, and no row of slot 2 does.
            Assert.Equal({7L, 0L}, {desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt WHERE iidSlot = 1 AND byte_SchriftfarbeR = 200 AND byte_SchriftfarbeG = 10 AND byte_SchriftfarbeB = 20"), desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt WHERE iidSlot = 2 AND byte_SchriftfarbeR = 200")})
        End Using
    End Sub

    <Fact>
    Public Sub LineColoursAboveAndBelowAFieldAndOfThePageAreShownAndStored()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            Focused(desktop, "txtSp01", 2)
            desktop.AnswerDialog(Of ColorDialog)(Sub(d) d.Color = Color.Blue)
            editor.ItemLinienfarbeoberhalb.PerformClick()
            desktop.AnswerDialog(Of ColorDialog)(Sub(d) d.Color = Color.Red)
            editor.ItemLinienfarbeunterhalb.PerformClick()
            ' lblSp01_05 and lblSp01_07 are the lines directly above and below the field at
            ' position 6.
            Assert.Equal({Color.Blue.ToArgb(), Color.Red.ToArgb()}, {desktop.Strip("lblSp01_05")(0).BackColor.ToArgb(), desktop.Strip("lblSp01_07")(0).BackColor.ToArgb()})
            ' A row keeps the colour of the line below it, as a reopened strip draws it.
            Assert.Equal({New Object() {4.0, 0L, 0L, 255L}, New Object() {6.0, 255L, 0L, 0L}}, desktop.Rows(Work, "SELECT double_Zeilenposition, byte_LinienFarbeR, byte_LinienFarbeG, byte_LinienFarbeB FROM tblFeldinhalt WHERE iidSlot = 1 AND byte_LinienFarbeR IS NOT NULL ORDER BY 1"))

            desktop.AnswerDialog(Of ColorDialog)(Sub(d) d.Color = Color.Lime)
            ' The page item colours every line label of the strip.
            editor.gm_ItemLinienfarbePage.PerformClick()
            Assert.All(desktop.Strip("lblSp01"), Sub(c) Assert.Equal(Color.Lime.ToArgb(), c.BackColor.ToArgb()))
            ' All seven rows now hold lime, replacing the blue and red stored on rows 4 and 6.
            Assert.Equal(7L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt WHERE byte_LinienFarbeG = 255 AND byte_LinienFarbeB = 0"))
        End Using
    End Sub

    <Fact>
    Public Sub MultilinePageAndBorderAreShownAndStored()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' Multiline applies to every field and is stored as one flag in the work file's
            ' tblInfo.
            editor.gm_ItemMehrzeiligPage.PerformClick()
            Assert.All(desktop.Strip("txtSp01"), Sub(c) Assert.True(CType(c, TextBox).Multiline))
            Assert.Equal(1L, desktop.Value(Work, "SELECT binaer_Mehrzeilig FROM tblInfo"))

            ' The border item toggles, so this first click turns it on.
            editor.ItemRand.PerformClick()
            Assert.True(editor.ItemRand.Checked)
            Assert.All(desktop.Strip("bolSp01").Concat(desktop.Strip("borSp01")), Sub(c) Assert.Equal(BorderStyle.FixedSingle, CType(c, Label).BorderStyle))
            ' The page flag is set, and binaer_Rand is set on each of the 28 slot rows, giving a
            ' sum of 28.
            Assert.Equal({1L, 28L}, {desktop.Value(Work, "SELECT Rand FROM tblInfo"), desktop.Value(Work, "SELECT SUM(binaer_Rand) FROM tblSlot")})

            ' The field's text stays on the screen in front of the border boxes.
            Dim field As Control = desktop.Strip("txtSp01")(2)
            Dim place As Rectangle = field.RectangleToScreen(field.ClientRectangle)
            ' Shrinking by 2 pixels on each side leaves the field's own edge out, so only its text
            ' can give dark pixels.
            place.Inflate(-2, -2)
            Using screen As New Bitmap(place.Width, place.Height), shot As Graphics = Graphics.FromImage(screen)
                ' Pump is given a condition and, as in every use here, lets the UI run until it
                ' holds; each pass captures the area again and looks for a pixel darker than half
                ' brightness.
                Desktop.Pump(Function()
                                 shot.CopyFromScreen(place.Location, Point.Empty, place.Size)
                                 Return Enumerable.Range(0, place.Width * place.Height).Any(Function(i) screen.GetPixel(i Mod place.Width, i \ place.Width).GetBrightness() < 0.5)
                             End Function)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SaveCopiesTheWorkAndOpenRedrawsPageOneFromIt()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            Focused(desktop, "txtSp01", 2).Text = "pump"
            Dim saved As String = Path.Combine(desktop.Folder, "saved.mdb")
            desktop.AnswerFile(saved)
            editor.MenuItemSave.PerformClick()
            ' Save copies the work file byte for byte to the chosen path.
            Assert.Equal(File.ReadAllBytes(Path.Combine(desktop.Folder, Work)), File.ReadAllBytes(saved))
            ' The caption then names the saved file instead of the work file.
            Assert.Equal("S-LabelCreator (DB - " & saved & ")", editor.Text)

            ' A change after the save makes Open ask whether to save, and "No" discards the
            ' change.
            desktop.Pick(editor.ddlSp01, "Output module 8DO")
            desktop.AnswerMessage("No")
            desktop.AnswerFile(saved)
            editor.MenuItemOpenFile.PerformClick()
            ' Waits until the editor is active again after the file dialog and the redraw.
            Desktop.Pump(Function() Form.ActiveForm Is editor)
            Assert.Equal("Input module 8DI", editor.ddlSp01.Text)
            ' The reopened strip is placed under its dropdown.
            Assert.All(desktop.Strip("txtSp01"), Sub(c) Assert.Equal(editor.ddlSp01.Left, c.Left))
            ' The typed text comes back from the saved file.
            Assert.Equal("pump", desktop.Strip("txtSp01")(2).Text)
            Assert.Equal("S-LabelCreator (DB - " & saved & ")", editor.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenRefusesTheFieldAttributeDatabaseAndOtherFilesAndKeepsTheWork()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' A text file with a database extension, refused by its content rather than by its
            ' name.
            File.WriteAllText(Path.Combine(desktop.Folder, "other.mdb"), "no database")
            Dim saved As String = Path.Combine(desktop.Folder, "saved.mdb")
            Dim messages As New List(Of String)
            For Each refused As String In {"other.mdb", "SLCDB.mdb"}
                ' The work is saved before the first file is picked; after that Save asks no more.
                desktop.AnswerMessage(If(refused = "other.mdb", "Yes", "No"))
                If refused = "other.mdb" Then desktop.AnswerFile(saved)
                desktop.AnswerFile(Path.Combine(desktop.Folder, refused))
                ' AnswerMessage returns a list that collects the texts of the messages it answers.
                Dim refusal As List(Of String) = desktop.AnswerMessage("OK")
                editor.MenuItemOpenFile.PerformClick()
                messages.AddRange(refusal)
            Next
            ' The text file is refused as the wrong type, and SLCDB.mdb is refused because it
            ' holds the field attributes.
            Assert.Equal({"Wrong DB-Type !", "This file is the DB with the fieldattributes !"}, messages)
            ' Both refusals leave the work file and the strip as they were.
            Assert.Equal(7L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt"))
            Assert.Equal(7, desktop.Strip("txtSp01").Count)

            ' Save now writes to the file chosen in the first round, without a dialog.
            editor.MenuItemSave.PerformClick()
            Assert.Equal("S-LabelCreator (DB - " & saved & ")", editor.Text)
            ' SLCDB.mdb still holds its two languages, so the refused open did not change it.
            Assert.Equal(2L, desktop.Value("SLCDB.mdb", "SELECT COUNT(*) FROM tblLanguage"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportStoresTheSeparatorAndWritesEveryField()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Output module 8DO")
            Dim csv As String = Path.Combine(desktop.Folder, "export.csv")
            ' The separator form is answered with a comma and closed through its back button.
            desktop.Answer(Function(f) TypeOf f Is frmSeparator, Sub(f)
                                                                     CType(f, frmSeparator).RadioButton_comma.Checked = True
                                                                     CType(f, frmSeparator).Button_back.PerformClick()
                                                                 End Sub)
            desktop.AnswerFile(csv)
            editor.gm_MenuItemExport.PerformClick()
            ' The chosen separator is stored in SLCDB.mdb for later exports.
            Assert.Equal(",", desktop.Value("SLCDB.mdb", "SELECT str_separator FROM tblInfo"))
            ' Skip(3) passes the leading lines, and each field of slot 1 then gives one line:
            ' module type, field text and slot number 0.
            Assert.Equal({"modul type,field value,slot number #", "Output module 8DO,8DO,0", "Output module 8DO,Slot 0,0", "Output module 8DO,O 0,0", "Output module 8DO,O 1,0", "Output module 8DO,Note,0"}, File.ReadAllLines(csv).Skip(3))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheEditorAsksToSaveDeletesItsWorkFilesAndEnds()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' The answer "No" discards the work before closing.
            Dim messages As List(Of String) = desktop.AnswerMessage("No")
            editor.Close()
            Assert.Equal({"Save the actual data ?"}, messages)
            Assert.False(File.Exists(Path.Combine(desktop.Folder, Work)))
            ' Closing writes a final line into the log.
            Assert.Contains("Application closed at", File.ReadAllText(Path.Combine(desktop.Folder, "logFile_000.txt")))
            ' The start form is disposed, so closing the editor ends the application.
            Assert.True(desktop.Start.IsDisposed)
        End Using

        ' Where the chosen file can't be written, the work is kept and named to the user.
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            desktop.AnswerMessage("Yes")
            ' No file can be created under /proc, so the save fails.
            desktop.AnswerFile("/proc/saved.mdb")
            Dim messages As List(Of String) = desktop.AnswerMessage("OK")
            editor.Close()
            ' Backslashes are turned into slashes so that the path compares on either separator
            ' style.
            Assert.Contains("They are kept in " & Path.Combine(desktop.Folder, Work), Assert.Single(messages).Replace("\", "/"))
            ' The kept work file still holds all seven rows.
            Assert.Equal(7L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt"))
        End Using
    End Sub

    <Fact>
    Public Sub ALanguageReloadsTheListsAndCaptionsAndIsStored()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            ' The second language item is German; the dropdown lists and the captions are reloaded
            ' from its entries.
            editor.MenuItemLanguage2.PerformClick()
            Assert.Equal({"Eingangsmodul 8DI", "Ausgangsmodul 8DO"}, editor.ddlSp01.Items.Cast(Of String)())
            ' Both page items take the caption "Seite".
            Assert.Equal({"Datei", "Seite", "Seite"}, {editor.ItemDatei.Text, editor.gm_ItemSchriftartPage.Text, editor.gm_ItemMehrzeiligPage.Text})
            Assert.Equal("Deutsch", desktop.Value("SLCDB.mdb", "SELECT str_actualLanguage FROM tblInfo"))

            editor.MenuItemLanguage1.PerformClick()
            ' Switching back restores the English captions.
            Assert.Equal({"Close", "Page"}, {editor.MenuItemClose.Text, editor.gm_ItemMehrzeiligPage.Text})
        End Using
    End Sub

    <Fact>
    Public Sub CloseItemEmptiesTheSheetUnlessCancelled()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            desktop.Pick(editor.ddlSp01, "Input module 8DI")
            ' "Cancel" stops the close and keeps the strip and its rows.
            Dim messages As List(Of String) = desktop.AnswerMessage("Cancel")
            editor.MenuItemClose.PerformClick()
            Assert.Equal({"Save the actual data ?"}, messages)
            Assert.Equal(7, desktop.Strip("txtSp01").Count)
            Assert.Equal(7L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt"))

            desktop.AnswerMessage("No")
            editor.MenuItemClose.PerformClick()
            ' After "No", every text field of every strip is removed.
            Assert.Empty(desktop.Strip("txt"))
            ' The work file stays, but its tblFeldinhalt rows are deleted.
            Assert.Equal(0L, desktop.Value(Work, "SELECT COUNT(*) FROM tblFeldinhalt"))
        End Using
    End Sub

    ''' <summary>A field of a slot's strip, focused as a click gives it focus.</summary>
    Private Shared Function Focused(ByVal desktop As Desktop, ByVal prefix As String, ByVal index As Integer) As Control
        Dim field As Control = desktop.Strip(prefix)(index)
        ' Focus alone does not update ActiveControl until the message queue has run. The wait
        ' below lets menu items that act on the active field find it.
        field.Focus()
        Desktop.Pump(Function() desktop.Editor.ActiveControl Is field)
        Return field
    End Function

End Class
