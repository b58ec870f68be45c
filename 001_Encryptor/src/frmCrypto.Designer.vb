<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrypto
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnChPass = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOptions
        '
        Me.btnOptions.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnOptions.FlatAppearance.BorderColor = System.Drawing.Color.DeepSkyBlue
        Me.btnOptions.FlatAppearance.BorderSize = 2
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOptions.Font = New System.Drawing.Font("Lucida Console", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnOptions.Location = New System.Drawing.Point(12, 12)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(160, 29)
        Me.btnOptions.TabIndex = 0
        Me.btnOptions.Text = "Options"
        Me.btnOptions.UseVisualStyleBackColor = False
        '
        'btnChPass
        '
        Me.btnChPass.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnChPass.FlatAppearance.BorderColor = System.Drawing.Color.DeepSkyBlue
        Me.btnChPass.FlatAppearance.BorderSize = 2
        Me.btnChPass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChPass.Font = New System.Drawing.Font("Lucida Console", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChPass.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnChPass.Location = New System.Drawing.Point(178, 12)
        Me.btnChPass.Name = "btnChPass"
        Me.btnChPass.Size = New System.Drawing.Size(160, 29)
        Me.btnChPass.TabIndex = 1
        Me.btnChPass.Text = "Change Password"
        Me.btnChPass.UseVisualStyleBackColor = False
        '
        'frmCrypto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(350, 53)
        Me.Controls.Add(Me.btnChPass)
        Me.Controls.Add(Me.btnOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCrypto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CAESAR Encryptor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnChPass As System.Windows.Forms.Button

End Class
