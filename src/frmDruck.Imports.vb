Imports TMGDevelopment.Utilities
Imports System.drawing.printing
Imports System.drawing.Printing.PrinterSettings
Imports System.Data.OleDb
Imports System.Web.Mail

Partial Public Class frmDruck
    Inherits System.Windows.Forms.Form

#Region " eigene(s) ... "

#End Region

#Region " Windows Form Designer generated code "

#End Region
End Class
