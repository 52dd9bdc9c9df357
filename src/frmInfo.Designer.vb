Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblInfo_Version_SLCDB As System.Windows.Forms.Label
    Friend WithEvents lblInfo_Version_SLCSlot As System.Windows.Forms.Label
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents pbxInfo As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo7 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo3 As System.Windows.Forms.Label
    Friend WithEvents lblInfo4 As System.Windows.Forms.Label
    Friend WithEvents lblInfo5 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Version_SW As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.lblInfo2 = New System.Windows.Forms.Label
        Me.lblInfo6 = New System.Windows.Forms.LinkLabel
        Me.lblInfo7 = New System.Windows.Forms.LinkLabel
        Me.lblInfo3 = New System.Windows.Forms.Label
        Me.lblInfo4 = New System.Windows.Forms.Label
        Me.lblInfo5 = New System.Windows.Forms.Label
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.LblInfo_Version_SW = New System.Windows.Forms.Label
        Me.LblInfo_Version_SLCDB = New System.Windows.Forms.Label
        Me.lblInfo_Version_SLCSlot = New System.Windows.Forms.Label
        Me.pbxInfo = New System.Windows.Forms.PictureBox
        CType(Me.pbxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo2
        '
        Me.lblInfo2.Location = New System.Drawing.Point(16, 57)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo2.TabIndex = 1
        Me.lblInfo2.Text = "Example Company AG"
        '
        'lblInfo6
        '
        Me.lblInfo6.LinkArea = New System.Windows.Forms.LinkArea(0, 18)
        Me.lblInfo6.Location = New System.Drawing.Point(16, 117)
        Me.lblInfo6.Name = "lblInfo6"
        Me.lblInfo6.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo6.TabIndex = 5
        Me.lblInfo6.TabStop = True
        Me.lblInfo6.Text = "www.vendor.example"
        '
        'lblInfo7
        '
        Me.lblInfo7.Location = New System.Drawing.Point(16, 132)
        Me.lblInfo7.Name = "lblInfo7"
        Me.lblInfo7.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo7.TabIndex = 6
        Me.lblInfo7.TabStop = True
        Me.lblInfo7.Text = "support@vendor.example"
        '
        'lblInfo3
        '
        Me.lblInfo3.Location = New System.Drawing.Point(16, 72)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo3.TabIndex = 2
        Me.lblInfo3.Text = "Musterstrasse 1"
        '
        'lblInfo4
        '
        Me.lblInfo4.Location = New System.Drawing.Point(16, 87)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo4.TabIndex = 3
        Me.lblInfo4.Text = "1234 Musterstadt"
        '
        'lblInfo5
        '
        Me.lblInfo5.Location = New System.Drawing.Point(16, 102)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo5.TabIndex = 4
        Me.lblInfo5.Text = "Schweiz"
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSchliessen.Location = New System.Drawing.Point(19, 150)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(100, 20)
        Me.cmdSchliessen.TabIndex = 0
        Me.cmdSchliessen.Text = "Schliessen"
        Me.cmdSchliessen.UseVisualStyleBackColor = False
        '
        'LblInfo_Version_SW
        '
        Me.LblInfo_Version_SW.Location = New System.Drawing.Point(16, 12)
        Me.LblInfo_Version_SW.Name = "LblInfo_Version_SW"
        Me.LblInfo_Version_SW.Size = New System.Drawing.Size(165, 15)
        Me.LblInfo_Version_SW.TabIndex = 8
        Me.LblInfo_Version_SW.Text = "Version : V01.00.00"
        '
        'LblInfo_Version_SLCDB
        '
        Me.LblInfo_Version_SLCDB.Location = New System.Drawing.Point(16, 27)
        Me.LblInfo_Version_SLCDB.Name = "LblInfo_Version_SLCDB"
        Me.LblInfo_Version_SLCDB.Size = New System.Drawing.Size(165, 15)
        Me.LblInfo_Version_SLCDB.TabIndex = 9
        Me.LblInfo_Version_SLCDB.Text = "Version : V01.00.00"
        '
        'lblInfo_Version_SLCSlot
        '
        Me.lblInfo_Version_SLCSlot.Location = New System.Drawing.Point(16, 42)
        Me.lblInfo_Version_SLCSlot.Name = "lblInfo_Version_SLCSlot"
        Me.lblInfo_Version_SLCSlot.Size = New System.Drawing.Size(165, 15)
        Me.lblInfo_Version_SLCSlot.TabIndex = 10
        Me.lblInfo_Version_SLCSlot.Text = "Version : V01.00.00"
        '
        'pbxInfo
        '
        Me.pbxInfo.Image = My.Resources.Resource1.Lanverex_Calvirel_Logo_short_crossways
        Me.pbxInfo.Location = New System.Drawing.Point(179, 5)
        Me.pbxInfo.Name = "pbxInfo"
        Me.pbxInfo.Size = New System.Drawing.Size(40, 171)
        Me.pbxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxInfo.TabIndex = 7
        Me.pbxInfo.TabStop = False
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(223, 181)
        Me.Controls.Add(Me.lblInfo_Version_SLCSlot)
        Me.Controls.Add(Me.LblInfo_Version_SLCDB)
        Me.Controls.Add(Me.LblInfo_Version_SW)
        Me.Controls.Add(Me.pbxInfo)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.lblInfo5)
        Me.Controls.Add(Me.lblInfo4)
        Me.Controls.Add(Me.lblInfo3)
        Me.Controls.Add(Me.lblInfo7)
        Me.Controls.Add(Me.lblInfo6)
        Me.Controls.Add(Me.lblInfo2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Info"
        CType(Me.pbxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
