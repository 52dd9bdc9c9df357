' Lets the user choose the field separator, comma, semicolon or colon, held in
' frmStart.g_str_Separator. The constructor reads the current value and narrows it to one of the
' three, and Load checks the matching radio button. Each radio button's handler writes its
' character straight back to frmStart.g_str_Separator, so a choice applies immediately.
Partial Public Class frmSeparator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the separator found at construction; it is read only by Load to set the initial radio
    ''' buttons.
    ''' </summary>
    Dim str_initSeparator As String

    Public Sub New(ByVal str_newSeparator As String)
        'this variable is the seperator that was selected on the frmAuswahl screen
        Dim str_local_frmStart_Separator As String = frmStart.g_str_Separator
        'set the separator for the current session according to str_local_frmStart_Separator
        Select Case str_local_frmStart_Separator
            Case ","
                str_initSeparator = ","
            Case ":"
                str_initSeparator = ":"
            ' Any value other than comma or colon is shown as semicolon.
            Case Else
                str_initSeparator = ";"
        End Select
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each handler writes only when its button becomes checked, so unchecking the others causes no
    ''' writes.
    ''' </summary>
    Private Sub RadioButton_comma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_comma.CheckedChanged
        If RadioButton_comma.Checked = True Then
            frmStart.g_str_Separator = ","
        End If
    End Sub

    Private Sub RadioButton_semi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_semi.CheckedChanged
        If RadioButton_semi.Checked = True Then
            frmStart.g_str_Separator = ";"
        End If
    End Sub

    Private Sub RadioButton_doubleP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_doubleP.CheckedChanged
        If RadioButton_doubleP.Checked = True Then
            frmStart.g_str_Separator = ":"
        End If
    End Sub

    ''' <summary>
    ''' Closing undoes nothing, because the handlers have already stored the choice.
    ''' </summary>
    Private Sub Button_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_back.Click
        Me.Close()
    End Sub

    Private Sub frmSeparator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the buttons according to the Separator that was selected in frmAuswahl
        Select Case str_initSeparator
            Case ","
                RadioButton_comma.Checked = True
                RadioButton_semi.Checked = False
                RadioButton_doubleP.Checked = False
            Case ":"
                RadioButton_comma.Checked = False
                RadioButton_semi.Checked = False
                RadioButton_doubleP.Checked = True
            ' Setting Checked here fires the handlers, so loading also writes back. For example,
            ' an unrecognized separator becomes ";" in frmStart.g_str_Separator once the form
            ' appears.
            Case Else
                RadioButton_comma.Checked = False
                RadioButton_semi.Checked = True
                RadioButton_doubleP.Checked = False
        End Select
    End Sub
End Class
