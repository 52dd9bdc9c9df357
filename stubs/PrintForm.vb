' Stand-in for the PrintForm print component (TMGDevelopment.Windows.Forms), which no package
' registry serves. It is a PrintDocument, with only the members the program calls, that prints its
' BodyContainer as it looks on screen: the whole scrollable area, without the controls marked not
' visible while printing and with the print-time back colours, scaled to fit the margin bounds of
' the page (AutoFit Body) and centred horizontally (CenterStyle Horizontally).
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Global.TMGDevelopment.Windows.Forms

    Public Enum PageElement
        Body
    End Enum

    Public Enum CenterStyle
        Horizontally
    End Enum

    Public Class PrintForm
        Inherits PrintDocument

        Private ReadOnly m_hidden As New List(Of Control)
        Private ReadOnly m_backColors As New Dictionary(Of Control, Color)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property BodyContainer As Control
        Public Property AutoFit As PageElement
        Public Property CenterStyle As CenterStyle

        Public Sub SetVisibleWhilePrinting(ByVal control As Control, ByVal visible As Boolean)
            If visible Then m_hidden.Remove(control) Else m_hidden.Add(control)
        End Sub

        Public Sub SetBackColorWhilePrinting(ByVal control As Control, ByVal color As Color)
            m_backColors(control) = color
        End Sub

        ' The editor's print goes to the printer. Mono's print preview keeps a
        ' PrintControllerWithStatusDialog that it finds in PrintController and leaves its own there;
        ' the standard controller leaves the preview free to put in its own.
        Public Shadows Sub Print()
            PrintController = New StandardPrintController
            MyBase.Print()
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Using body As Bitmap = DrawBody()
                Dim bounds As Rectangle = e.MarginBounds
                Dim scale As Double = Math.Min(bounds.Width / body.Width, bounds.Height / body.Height)
                Dim width As Integer = CInt(body.Width * scale)
                e.Graphics.DrawImage(body, bounds.Left + (bounds.Width - width) \ 2, bounds.Top, width, CInt(body.Height * scale))
            End Using
        End Sub

        ' The whole scrollable area; each child is drawn where it stands in it, back to front.
        Private Function DrawBody() As Bitmap
            Dim origin As Point = CType(BodyContainer, ScrollableControl).AutoScrollPosition
            Dim body As New Bitmap(BodyContainer.DisplayRectangle.Width, BodyContainer.DisplayRectangle.Height)
            ' Mono disables the editor while a modal dialog (the preview) is open, and draws its fields
            ' greyed then: they are drawn as they look outside the dialog.
            Dim enabled As Boolean = BodyContainer.Enabled
            BodyContainer.Enabled = True
            Using g As Graphics = Graphics.FromImage(body)
                g.Clear(BodyContainer.BackColor)
                For index As Integer = BodyContainer.Controls.Count - 1 To 0 Step -1
                    Dim child As Control = BodyContainer.Controls(index)
                    If Not child.Visible OrElse m_hidden.Contains(child) OrElse child.Width = 0 OrElse child.Height = 0 Then Continue For
                    Dim backColor As Color = child.BackColor
                    If m_backColors.ContainsKey(child) Then child.BackColor = m_backColors(child)
                    Dim place As New Rectangle(child.Left - origin.X, child.Top - origin.Y, child.Width, child.Height)
                    Using image As New Bitmap(child.Width, child.Height)
                        child.DrawToBitmap(image, New Rectangle(Point.Empty, child.Size))
                        g.DrawImage(image, place.Location)
                    End Using
                    ' Mono leaves a label's border out of DrawToBitmap.
                    If TypeOf child Is Label AndAlso CType(child, Label).BorderStyle <> BorderStyle.None Then
                        g.DrawRectangle(Pens.Black, place.Left, place.Top, place.Width - 1, place.Height - 1)
                    End If
                    If m_backColors.ContainsKey(child) Then child.BackColor = backColor
                Next
            End Using
            BodyContainer.Enabled = enabled
            Return body
        End Function
    End Class

End Namespace
