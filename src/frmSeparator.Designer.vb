<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeparator
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button_back As System.Windows.Forms.Button
    Friend WithEvents Label_separator As System.Windows.Forms.Label
    Friend WithEvents RadioButton_comma As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_semi As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_doubleP As System.Windows.Forms.RadioButton

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeparator))
        Me.Button_back = New System.Windows.Forms.Button
        Me.Label_separator = New System.Windows.Forms.Label
        Me.RadioButton_comma = New System.Windows.Forms.RadioButton
        Me.RadioButton_semi = New System.Windows.Forms.RadioButton
        Me.RadioButton_doubleP = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'Button_back
        '
        Me.Button_back.Location = New System.Drawing.Point(32, 108)
        Me.Button_back.Name = "Button_back"
        Me.Button_back.Size = New System.Drawing.Size(75, 23)
        Me.Button_back.TabIndex = 3
        Me.Button_back.Text = "OK"
        Me.Button_back.UseVisualStyleBackColor = True
        '
        'Label_separator
        '
        Me.Label_separator.AutoSize = True
        Me.Label_separator.Location = New System.Drawing.Point(12, 13)
        Me.Label_separator.Name = "Label_separator"
        Me.Label_separator.Size = New System.Drawing.Size(108, 13)
        Me.Label_separator.TabIndex = 4
        Me.Label_separator.Text = "Choose the separator"
        '
        'RadioButton_comma
        '
        Me.RadioButton_comma.AutoSize = True
        Me.RadioButton_comma.Checked = True
        Me.RadioButton_comma.Font = New System.Drawing.Font("Arial Black", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_comma.Location = New System.Drawing.Point(57, 29)
        Me.RadioButton_comma.Name = "RadioButton_comma"
        Me.RadioButton_comma.Size = New System.Drawing.Size(33, 26)
        Me.RadioButton_comma.TabIndex = 5
        Me.RadioButton_comma.TabStop = True
        Me.RadioButton_comma.Text = ","
        Me.RadioButton_comma.UseVisualStyleBackColor = True
        '
        'RadioButton_semi
        '
        Me.RadioButton_semi.AutoSize = True
        Me.RadioButton_semi.Font = New System.Drawing.Font("Arial Black", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_semi.Location = New System.Drawing.Point(57, 52)
        Me.RadioButton_semi.Name = "RadioButton_semi"
        Me.RadioButton_semi.Size = New System.Drawing.Size(33, 26)
        Me.RadioButton_semi.TabIndex = 6
        Me.RadioButton_semi.Text = ";"
        Me.RadioButton_semi.UseVisualStyleBackColor = True
        '
        'RadioButton_doubleP
        '
        Me.RadioButton_doubleP.AutoSize = True
        Me.RadioButton_doubleP.Font = New System.Drawing.Font("Arial Black", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_doubleP.Location = New System.Drawing.Point(57, 75)
        Me.RadioButton_doubleP.Name = "RadioButton_doubleP"
        Me.RadioButton_doubleP.Size = New System.Drawing.Size(33, 26)
        Me.RadioButton_doubleP.TabIndex = 7
        Me.RadioButton_doubleP.Text = ":"
        Me.RadioButton_doubleP.UseVisualStyleBackColor = True
        '
        'frmSeparator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(130, 139)
        Me.Controls.Add(Me.RadioButton_doubleP)
        Me.Controls.Add(Me.RadioButton_semi)
        Me.Controls.Add(Me.RadioButton_comma)
        Me.Controls.Add(Me.Label_separator)
        Me.Controls.Add(Me.Button_back)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSeparator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
