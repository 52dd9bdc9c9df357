''' <summary>
''' Checks the start form and the editor's info form. The start form reads the stored language from
''' tblInfo in SLCDB.mdb, or falls back to English and adds the column where it is missing. Of the
''' form choices it offers only the first. It hides itself when the editor opens and is disposed on
''' cancel. The info form shows the version and contact labels at an offset from the editor and
''' passes its links to the system's opener.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheFormListAndTheCaptionsOfTheStoredLanguage()
        Using desktop As New Desktop
            desktop.Execute("SLCDB.mdb", "UPDATE tblInfo SET str_actualLanguage = 'Deutsch'")
            Dim start As frmStart = desktop.ShowStart()
            ' ShowStart returns the project's default form instance.
            Assert.Same(Global.NorveNo.My.MyProject.Forms.frmStart, start)
            Assert.NotNull(start.PictureBox1.Image)
            Assert.True(start.rbnButton_Formular1.Checked)
            ' The second form choice exists but is disabled.
            Assert.False(Desktop.Find(Of RadioButton)(start, Function(r) r.Name = "rbnButton_Formular2").Enabled)
            Assert.Equal("Software zum Bedrucken von Beschriftungsstreifen", start.lblTitel.Text)
            Assert.Equal("Abbrechen", start.cmdAbbrechen.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnOlderInfoTableGetsTheLanguageColumnAndEnglish()
        Using desktop As New Desktop
            desktop.Execute("SLCDB.mdb", "ALTER TABLE tblInfo DROP COLUMN str_actualLanguage")
            Dim start As frmStart = desktop.ShowStart()
            Assert.Equal("Marking strips for controller modules", start.rbnButton_Formular1.Text)
            ' The column is re-added but left null, while the captions are English.
            Assert.Equal(DBNull.Value, desktop.Value("SLCDB.mdb", "SELECT str_actualLanguage FROM tblInfo"))
        End Using
    End Sub

    <Fact>
    Public Sub StartOpensTheEditorAndCancelEndsTheStartScreen()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            Assert.True(editor.Visible)
            ' The start form is hidden, not closed, while the editor runs.
            Assert.False(desktop.Start.Visible)
        End Using
        Using desktop As New Desktop
            desktop.ShowStart().cmdAbbrechen.PerformClick()
            Assert.True(desktop.Start.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub InfoShowsTheVersionsAndAddressBesideTheEditor()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            Dim info As frmInfo = Nothing
            Dim place As Point
            desktop.Answer(Function(f) TypeOf f Is frmInfo, Sub(f)
                                                                 info = CType(f, frmInfo)
                                                                 place = info.Location
                                                                 info.cmdSchliessen.PerformClick()
                                                             End Sub)
            editor.ItemInfo.PerformClick()
            Assert.Equal("DB version 01.01", info.LblInfo_Version_SLCDB.Text)
            Assert.Equal("Template version 01.01", info.lblInfo_Version_SLCSlot.Text)
            Assert.Equal("Sample Street 1", info.lblInfo3.Text)
            Assert.Equal("Close", info.cmdSchliessen.Text)
            ' The info form opens 20 pixels right of and 50 below the editor's corner.
            Assert.Equal(New Point(editor.Left + 20, editor.Top + 50), place)
            ' Its close button hides the form.
            Assert.False(info.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub InfoHandsItsLinksToTheDesktopsOpener()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            ' xdg-open hands an address to $BROWSER where no desktop handler is set.
            Dim opened As String = Path.Combine(desktop.Folder, "opened.txt")
            Dim recorder As String = Path.Combine(desktop.Folder, "recorder.sh")
            ' The script appends each address it is given as one line of opened.txt.
            File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & opened & """" & vbLf)
            Process.Start("chmod", "+x """ & recorder & """").WaitForExit()
            ' Set for this process, so the opener that the application starts inherits it.
            Environment.SetEnvironmentVariable("BROWSER", recorder)
            desktop.Answer(Function(f) TypeOf f Is frmInfo, Sub(f)
                                                                 For Each link As LinkLabel In {CType(f, frmInfo).lblInfo6, CType(f, frmInfo).lblInfo7}
                                                                     ' OnLinkClicked is protected and is reached through
                                                                     ' reflection; it raises LinkClicked just as a real
                                                                     ' click would.
                                                                     GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                                                 Next
                                                                 CType(f, frmInfo).cmdSchliessen.PerformClick()
                                                             End Sub)
            editor.ItemInfo.PerformClick()
            ' Waits for both lines, because the two opener processes may finish in either order.
            Desktop.Pump(Function() File.Exists(opened) AndAlso File.ReadAllLines(opened).Length = 2)
            ' Sorted, since the lines come in no fixed order.
            Assert.Equal({"http://www.vendor.example", "mailto:support@vendor.example"}, File.ReadAllLines(opened).OrderBy(Function(l) l))
            ' Following the links leaves the editor open.
            Assert.True(editor.Visible)
        End Using
    End Sub

End Class
