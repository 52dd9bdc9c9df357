Namespace Global.TMGDevelopment.Windows.Forms
    Public Enum PageElement
        Body
    End Enum
    Public Enum CenterStyle
        Horizontally
    End Enum
    Public Class PrintForm
        Inherits System.Drawing.Printing.PrintDocument
        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub
        Public Property BodyContainer As System.Windows.Forms.Control
        Public Property AutoFit As PageElement
        Public Property CenterStyle As CenterStyle
        Public Sub SetVisibleWhilePrinting(ByVal ctrl As System.Windows.Forms.Control, ByVal visible As Boolean)
        End Sub
        Public Sub SetBackColorWhilePrinting(ByVal ctrl As System.Windows.Forms.Control, ByVal color As System.Drawing.Color)
        End Sub
    End Class
End Namespace
