Imports System.Diagnostics
Imports System.Drawing.Printing
Imports System.Threading

Public Class PrintTests

    <Fact>
    Public Sub PageSetupTakesTheOffsetsOffAfterOkAndRestoresOnCancel()
        Using desktop As New Desktop
            Dim editor As frmDruck = desktop.OpenEditor()
            ' Filled inside the dialog's answer, so it holds the margins the dialog showed.
            Dim shown As Margins = Nothing
            desktop.AnswerDialog(Of PageSetupDialog)(Sub(d)
                                                         shown = CType(d.PageSettings.Margins.Clone(), Margins)
                                                         d.PageSettings.Margins = New Margins(100, 10, 200, 20)
                                                     End Sub)
            editor.ItemSeiteeinrichten.PerformClick()
            ' The dialog shows margins that differ from the stored ones, and OK stores values
            ' converted back from the dialog's result rather than the entered numbers.
            Assert.Equal(New Margins(196, 0, 300, 0), shown)
            Assert.Equal(New Margins(74, 10, 149, 20), editor.MyPrintForm.DefaultPageSettings.Margins)

            ' The page setup form is found through its owner field and cancelled.
            desktop.Answer(Function(f) TypeOf Desktop.Field(f, "owner") Is PageSetupDialog, Sub(f) Desktop.Click(f, "Cancel"))
            editor.ItemSeiteeinrichten.PerformClick()
            ' Cancel keeps the margins stored by the earlier OK.
            Assert.Equal(New Margins(74, 10, 149, 20), editor.MyPrintForm.DefaultPageSettings.Margins)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsTheStripsAndNoSlotLists()
        Using desktop As New Desktop
            Dim editor As frmDruck = FillTwoSlots(desktop)
            Dim size As Size
            Dim zoom As Double
            Dim pages As PreviewPageInfo() = Nothing
            desktop.Answer(Function(f) TypeOf f Is PrintPreviewDialog, Sub(f)
                                                                           ' The dialog is maximised after it appears, so the
                                                                           ' answer waits up to five seconds for it to reach
                                                                           ' the screen's width.
                                                                           Dim until As Date = Date.Now.AddSeconds(5)
                                                                           While f.Width < Screen.PrimaryScreen.WorkingArea.Width AndAlso Date.Now < until
                                                                               Application.DoEvents()
                                                                           End While
                                                                           size = f.Size
                                                                           zoom = CType(f, PrintPreviewDialog).PrintPreviewControl.Zoom
                                                                           pages = PreviewPages(f)
                                                                           f.Close()
                                                                       End Sub)
            editor.ItemVorschau.PerformClick()
            ' Maximised: Mono reports the state as Normal, the size is the screen's.
            Assert.True(size.Width >= Screen.PrimaryScreen.WorkingArea.Width AndAlso size.Height >= Screen.PrimaryScreen.WorkingArea.Height)
            ' The preview opens at zoom 2.
            Assert.Equal(2.0, zoom)
            Dim page As PreviewPageInfo = pages.Single()
            ' The scale is image pixels per page unit, taken from the rendered page's width.
            AssertSheet(editor, New Bitmap(page.Image), page.Image.Width / page.PhysicalSize.Width)
        End Using
    End Sub

    <Fact>
    Public Sub PrintListsThePdfPrinterAndPrintsTheSheetBetweenTwoPreviews()
        Using desktop As New Desktop
            Dim editor As frmDruck = FillTwoSlots(desktop)
            Dim previews As New List(Of PreviewPageInfo())
            ' Each call registers a fresh answer that records the preview's pages and closes it.
            Dim preview As Action = Sub()
                                        desktop.Answer(Function(f) TypeOf f Is PrintPreviewDialog, Sub(f)
                                                                                                       previews.Add(PreviewPages(f))
                                                                                                       f.Close()
                                                                                                   End Sub)
                                        editor.ItemVorschau.PerformClick()
                                    End Sub
            ' A preview before the print leaves the print its printer.
            preview()
            Dim printers As New List(Of String)
            desktop.Answer(Function(f) TypeOf Desktop.Field(f, "owner") Is PrintDialog, Sub(f)
                                                                                           ' The printer names come from the print dialog's
                                                                                           ' combo box before OK is clicked.
                                                                                           printers.AddRange(Desktop.Find(Of ComboBox)(f, Function(c) True).Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                                                                                           Desktop.Click(f, "OK")
                                                                                       End Sub)
            ' The printed file is looked for in the PDF folder under the user's profile.
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
            ' One second earlier, so that coarse file times still count the new file.
            Dim before As Date = Date.Now.AddSeconds(-1)
            editor.ItemDrucken.PerformClick()
            Assert.Contains("PDF", printers)

            Dim pdf As String = Nothing
            Desktop.Pump(Function()
                             ' A file counts only once it is newer than the print and no longer
                             ' empty.
                             pdf = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= before).FirstOrDefault(), Nothing)
                             Return pdf IsNot Nothing AndAlso New FileInfo(pdf).Length > 0
                         End Function)
            ' Gives the writer time to finish the file before it is read.
            Thread.Sleep(500)
            Dim png As String = Path.Combine(desktop.Folder, "page")
            ' Rendered at 100 pixels per inch, so one pixel covers one page unit of a hundredth of
            ' an inch, and AssertSheet gets scale 1.
            Process.Start("pdftoppm", "-r 100 -png -singlefile """ & pdf & """ """ & png & """").WaitForExit()
            AssertSheet(editor, New Bitmap(png & ".png"), 1)

            ' A preview after the print has its page and prints nothing.
            preview()
            ' The second preview still renders its single page.
            Assert.Single(previews.Last())
            Thread.Sleep(3000)
            ' Three seconds later the folder holds only the first file, so the preview printed
            ' nothing.
            Assert.Equal({pdf}, Directory.GetFiles(folder, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= before))
        End Using
    End Sub

    ''' <summary>The pages of an open print preview, once it has made them.</summary>
    Private Shared Function PreviewPages(ByVal preview As Form) As PreviewPageInfo()
        Dim control As PrintPreviewControl = CType(preview, PrintPreviewDialog).PrintPreviewControl
        ' The control's page_infos field stays null until the preview has rendered.
        Desktop.Pump(Function() Desktop.Field(control, "page_infos") IsNot Nothing)
        ' Copies: the preview disposes its images when it closes.
        Return CType(Desktop.Field(control, "page_infos"), PreviewPageInfo()).Select(Function(p) New PreviewPageInfo(New Bitmap(p.Image), p.PhysicalSize)).ToArray()
    End Function

    ''' <summary>Slots 1 and 2 filled; the third field of slot 1 emptied by typing.</summary>
    Private Shared Function FillTwoSlots(ByVal desktop As Desktop) As frmDruck
        Dim editor As frmDruck = desktop.OpenEditor()
        desktop.Pick(editor.ddlSp01, "Input module 8DI")
        desktop.Pick(editor.ddlSp02, "Output module 8DO")
        Dim field As Control = desktop.Strip("txtSp01")(2)
        ' Focus and DoEvents come first, so that the emptying goes through the field's handler as
        ' typing would.
        field.Focus()
        Application.DoEvents()
        field.Text = ""
        Return editor
    End Function

    ''' <summary>
    ''' The sheet on a page whose pixels are scale page units each: the strips' lines and texts are
    ''' there, a black text black, the emptied field and the slot lists are not.
    ''' </summary>
    Private Shared Sub AssertSheet(ByVal editor As frmDruck, ByVal page As Bitmap, ByVal scale As Double)
        Dim paper As PaperSize = editor.MyPrintForm.DefaultPageSettings.PaperSize
        Dim margins As Margins = editor.MyPrintForm.DefaultPageSettings.Margins
        Dim sheet As Size = editor.DisplayRectangle.Size
        Dim width As Integer = paper.Width - margins.Left - margins.Right
        ' The sheet is scaled to fit the printable area, keeping its shape: a 650-unit printable
        ' width for a 1300-pixel-wide sheet gives 0.5, unless the height ratio is smaller.
        Dim factor As Double = Math.Min(width / sheet.Width, (paper.Height - margins.Top - margins.Bottom) / sheet.Height)
        ' The sheet is centred across the page, while its top starts at the top margin.
        Dim left As Double = margins.Left + (width - sheet.Width * factor) / 2
        Dim dark = Function(area As Control, limit As Integer) As Boolean
                       ' AutoScrollPosition is negative when the form is scrolled, so subtracting
                       ' it turns screen places into sheet places.
                       Dim place As New Rectangle(area.Left - editor.AutoScrollPosition.X, area.Top - editor.AutoScrollPosition.Y, area.Width, area.Height)
                       ' Taller controls are shrunk by 2 on each side to leave out their borders;
                       ' thin line labels are kept whole.
                       If area.Height > 4 Then place.Inflate(-2, -2)
                       ' Columns are rounded inward and rows outward, so that a thin line is still
                       ' crossed.
                       For x As Integer = CInt(Math.Ceiling((left + place.Left * factor) * scale)) To CInt(Math.Floor((left + place.Right * factor) * scale)) - 1
                           For y As Integer = CInt(Math.Floor((margins.Top + place.Top * factor) * scale)) To CInt(Math.Ceiling((margins.Top + place.Bottom * factor) * scale))
                               Dim pixel As Color = page.GetPixel(x, y)
                               ' A pixel counts as dark if any colour channel is below the limit.
                               If pixel.R < limit OrElse pixel.G < limit OrElse pixel.B < limit Then Return True
                           Next
                       Next
                       Return False
                   End Function
        Assert.True(dark(editor.Controls.Cast(Of Control)().First(Function(c) c.Name.StartsWith("lblSp01_00")), 200))
        Assert.True(dark(editor.Controls.Cast(Of Control)().First(Function(c) c.Name.StartsWith("txtSp02_06")), 200))
        Assert.True(dark(editor.Controls.Cast(Of Control)().First(Function(c) c.Name.StartsWith("txtSp01_04")), 200))
        ' Limit 128 shows that this text prints black, not merely grey.
        Assert.True(dark(editor.Controls.Cast(Of Control)().First(Function(c) c.Name.StartsWith("txtSp01_08")), 128))
        ' The emptied field and the slot dropdowns leave no marks on the page.
        Assert.False(dark(editor.Controls.Cast(Of Control)().First(Function(c) c.Name.StartsWith("txtSp01_06")), 200))
        Assert.False(dark(editor.ddlSp05, 200))
        Assert.False(dark(editor.ddlSp01, 200))
    End Sub

End Class
