Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports TMGDevelopment.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declares an empty private class nested inside frmDruck; it holds no fields, methods or
    ''' behavior of its own.
    ''' </summary>
    Private Class SharedFinalizer
    End Class

End Class
