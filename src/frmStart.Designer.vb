Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStart
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStart))
        Me.lblTitel = New System.Windows.Forms.Label
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdWeiter = New System.Windows.Forms.Button
        Me.gbxSprache = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.gbxFormular = New System.Windows.Forms.GroupBox
        Me.rbnButton_Formular4 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular7 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular6 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular5 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular1 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular3 = New System.Windows.Forms.RadioButton
        Me.rbnButton_Formular2 = New System.Windows.Forms.RadioButton
        Me.DataCon = New System.Data.OleDb.OleDbConnection
        Me.DataCmd = New System.Data.OleDb.OleDbCommand
        Me.gbxSprache.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFormular.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitel
        '
        Me.lblTitel.Location = New System.Drawing.Point(16, 15)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(402, 13)
        Me.lblTitel.TabIndex = 0
        Me.lblTitel.Text = "Software tool for the printing on marking strips"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbbrechen.Location = New System.Drawing.Point(254, 270)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 25)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "Cancel"
        '
        'cmdWeiter
        '
        Me.cmdWeiter.Location = New System.Drawing.Point(341, 270)
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.Size = New System.Drawing.Size(80, 25)
        Me.cmdWeiter.TabIndex = 0
        Me.cmdWeiter.Text = "start"
        '
        'gbxSprache
        '
        Me.gbxSprache.Controls.Add(Me.PictureBox1)
        Me.gbxSprache.Location = New System.Drawing.Point(275, 40)
        Me.gbxSprache.Name = "gbxSprache"
        Me.gbxSprache.Size = New System.Drawing.Size(146, 224)
        Me.gbxSprache.TabIndex = 6
        Me.gbxSprache.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 200)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'gbxFormular
        '
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular4)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular7)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular6)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular5)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular1)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular3)
        Me.gbxFormular.Controls.Add(Me.rbnButton_Formular2)
        Me.gbxFormular.Location = New System.Drawing.Point(19, 40)
        Me.gbxFormular.Name = "gbxFormular"
        Me.gbxFormular.Size = New System.Drawing.Size(247, 224)
        Me.gbxFormular.TabIndex = 7
        Me.gbxFormular.TabStop = False
        Me.gbxFormular.Text = "Form"
        '
        'rbnButton_Formular4
        '
        Me.rbnButton_Formular4.Location = New System.Drawing.Point(20, 110)
        Me.rbnButton_Formular4.Name = "rbnButton_Formular4"
        Me.rbnButton_Formular4.Size = New System.Drawing.Size(221, 35)
        Me.rbnButton_Formular4.TabIndex = 9
        Me.rbnButton_Formular4.Visible = False
        '
        'rbnButton_Formular7
        '
        Me.rbnButton_Formular7.Location = New System.Drawing.Point(20, 199)
        Me.rbnButton_Formular7.Name = "rbnButton_Formular7"
        Me.rbnButton_Formular7.Size = New System.Drawing.Size(221, 33)
        Me.rbnButton_Formular7.TabIndex = 8
        Me.rbnButton_Formular7.Visible = False
        '
        'rbnButton_Formular6
        '
        Me.rbnButton_Formular6.Location = New System.Drawing.Point(20, 170)
        Me.rbnButton_Formular6.Name = "rbnButton_Formular6"
        Me.rbnButton_Formular6.Size = New System.Drawing.Size(221, 31)
        Me.rbnButton_Formular6.TabIndex = 7
        Me.rbnButton_Formular6.Visible = False
        '
        'rbnButton_Formular5
        '
        Me.rbnButton_Formular5.Location = New System.Drawing.Point(20, 140)
        Me.rbnButton_Formular5.Name = "rbnButton_Formular5"
        Me.rbnButton_Formular5.Size = New System.Drawing.Size(221, 31)
        Me.rbnButton_Formular5.TabIndex = 6
        Me.rbnButton_Formular5.Visible = False
        '
        'rbnButton_Formular1
        '
        Me.rbnButton_Formular1.Checked = True
        Me.rbnButton_Formular1.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.rbnButton_Formular1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.rbnButton_Formular1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.OrangeRed
        Me.rbnButton_Formular1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.rbnButton_Formular1.Location = New System.Drawing.Point(20, 20)
        Me.rbnButton_Formular1.Name = "rbnButton_Formular1"
        Me.rbnButton_Formular1.Size = New System.Drawing.Size(221, 33)
        Me.rbnButton_Formular1.TabIndex = 0
        Me.rbnButton_Formular1.TabStop = True
        Me.rbnButton_Formular1.Text = "Marking strips for PCD3-moduls"
        '
        'rbnButton_Formular3
        '
        Me.rbnButton_Formular3.Location = New System.Drawing.Point(20, 80)
        Me.rbnButton_Formular3.Name = "rbnButton_Formular3"
        Me.rbnButton_Formular3.Size = New System.Drawing.Size(221, 33)
        Me.rbnButton_Formular3.TabIndex = 4
        Me.rbnButton_Formular3.Visible = False
        '
        'rbnButton_Formular2
        '
        Me.rbnButton_Formular2.Enabled = False
        Me.rbnButton_Formular2.Location = New System.Drawing.Point(20, 50)
        Me.rbnButton_Formular2.Name = "rbnButton_Formular2"
        Me.rbnButton_Formular2.Size = New System.Drawing.Size(228, 33)
        Me.rbnButton_Formular2.TabIndex = 3
        Me.rbnButton_Formular2.Text = "Large marking strips for PCD3-moduls"
        '
        'DataCon
        '
        Me.DataCon.ConnectionString = resources.GetString("DataCon.ConnectionString")
        '
        'DataCmd
        '
        Me.DataCmd.Connection = Me.DataCon
        '
        'frmStart
        '
        Me.AcceptButton = Me.cmdWeiter
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(441, 305)
        Me.Controls.Add(Me.gbxFormular)
        Me.Controls.Add(Me.gbxSprache)
        Me.Controls.Add(Me.cmdWeiter)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.lblTitel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "S-LabelCreator"
        Me.gbxSprache.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFormular.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents gbxSprache As System.Windows.Forms.GroupBox
    Friend WithEvents gbxFormular As System.Windows.Forms.GroupBox
    Friend WithEvents rbnButton_Formular1 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular2 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular3 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular6 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular5 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular7 As System.Windows.Forms.RadioButton

    Protected WithEvents rbnButton_Formular4 As System.Windows.Forms.RadioButton

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DataCon As System.Data.OleDb.OleDbConnection
    Friend WithEvents DataCmd As System.Data.OleDb.OleDbCommand

End Class
