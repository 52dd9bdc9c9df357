' Shows an information dialog. The constructor takes the label and button texts, the caller's
' position and the screen size, and keeps them in fields. They are applied only when the form
' loads. On load the form fills its labels, hardcodes the software version text, and places itself
' 20 pixels right of and 50 pixels below the given position, keeping the dialog on the screen. Two
' link labels pass fixed addresses to xdg-open, and the close button closes the form.
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form
    ' 'variables that stores the messages from frmStart
    Dim str_mylblInfo_Version_SLCDB_Text As String = " "
    Dim str_mylblInfo_Version_SLCSlot_Text As String = " "
    Dim str_mylblInfo3_Text As String = " "
    Dim str_mylblInfo4_Text As String = " "
    Dim str_mylblInfo5_Text As String = " "
    Dim str_mycmdSchliessen_Text As String = " "

    ''' <summary>
    ''' These are the caller's position and size plus the screen dimensions; Load uses the left and
    ''' top values and the screen size to place the form.
    ''' </summary>
    Dim int16_offset_left As Short = 0
    Dim int16_offset_top As Short = 0
    Dim int16_offset_height As Short = 0
    Dim int16_offset_width As Short = 0
    Dim int16_screen_height As Short = 0
    Dim int16_screen_width As Short = 0

    'Constructor
    Public Sub New(ByVal str_lblInfo_SLCDB_Text As String, ByVal str_lblInfo_SLCslot_Text As String, ByVal str_lblInfo3_Text As String, ByVal str_lblInfo4_Text As String, ByVal str_lblInfo5_Text As String, _
                   ByVal str_cmdSchliessen_Text As String, ByVal int16_left As Short, ByVal int16_top As Short, ByVal int16_height As Short, ByVal int16_width As Short, ByVal int16_screenHeight As Short, ByVal int16_screenWidth As Short)
        'When instantiating the form, take the transmitted string and save it locally
        str_mylblInfo_Version_SLCDB_Text = str_lblInfo_SLCDB_Text
        str_mylblInfo_Version_SLCSlot_Text = str_lblInfo_SLCslot_Text
        str_mylblInfo3_Text = str_lblInfo3_Text
        str_mylblInfo4_Text = str_lblInfo4_Text
        str_mylblInfo5_Text = str_lblInfo5_Text

        str_mycmdSchliessen_Text = str_cmdSchliessen_Text

        int16_offset_left = int16_left
        int16_offset_top = int16_top
        int16_offset_height = int16_height
        int16_offset_width = int16_width

        int16_screen_height = int16_screenHeight
        int16_screen_width = int16_screenWidth

        InitializeComponent()
    End Sub

    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version label is fixed text. The other labels and the button take the strings saved
        ' by the constructor.
        LblInfo_Version_SW.Text = "SW-Version : 01.01.06"
        LblInfo_Version_SLCDB.Text = str_mylblInfo_Version_SLCDB_Text
        lblInfo_Version_SLCSlot.Text = str_mylblInfo_Version_SLCSlot_Text
        lblInfo3.Text = str_mylblInfo3_Text
        lblInfo4.Text = str_mylblInfo4_Text
        lblInfo5.Text = str_mylblInfo5_Text

        cmdSchliessen.Text = str_mycmdSchliessen_Text

        ' 'position the form according to the resolution
        If int16_offset_left + 20 < 0 Then
            ' If the shifted left edge would be off screen, the form is pinned 20 pixels in. If
            ' its right edge would pass the screen width, it is placed 20 pixels from the right.
            ' For example, screen 1024, form 400 and offset 700 give 1120 > 1024, so Left = 604.
            Me.Left = 20
        ElseIf int16_screen_width - (int16_offset_left + 20 + Me.Width) < 0 Then
            Me.Left = int16_screen_width - Me.Width - 20
        Else
            Me.Left = int16_offset_left + 20
        End If

        ' This follows the same rule vertically, with a 50 pixel shift. For example, screen 768,
        ' form 300 and offset 500 give 850 > 768, so Top = 448.
        If int16_offset_top + 50 < 0 Then
            Me.Top = 20
        ElseIf int16_screen_height - (int16_offset_top + 50 + Me.Height) < 0 Then

            Me.Top = int16_screen_height - Me.Height - 20
        Else
            Me.Top = int16_offset_top + 50
        End If

    End Sub

    ''' <summary>
    ''' xdg-open is started as a separate process with a fixed web address. The result is neither
    ''' awaited nor checked.
    ''' </summary>
    Private Sub lblInfo6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInfo6.LinkClicked
        ' Start the link to the Internet
        System.Diagnostics.Process.Start("xdg-open", "http://www.vendor.example")
    End Sub

    ''' <summary>
    ''' This works the same way for a mailto address, leaving xdg-open to choose the mail handler.
    ''' </summary>
    Private Sub lblInfo7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInfo7.LinkClicked
        ' Start the link to the Internet
        System.Diagnostics.Process.Start("xdg-open", "mailto:support@vendor.example")
    End Sub


    Private Sub cmdSchliessen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' With this constructor the fields keep their initial values. The labels show a single space,
    ''' and placement uses zero offsets and a zero screen size.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class 'frmInfo
