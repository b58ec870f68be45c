<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOptions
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
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.gbxLogOpt = New System.Windows.Forms.GroupBox
        Me.cbxErrorLog = New System.Windows.Forms.CheckBox
        Me.rdbAlwaysLog = New System.Windows.Forms.RadioButton
        Me.rdbNoLog = New System.Windows.Forms.RadioButton
        Me.ttpInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxFolder = New System.Windows.Forms.GroupBox
        Me.cbxFolder = New System.Windows.Forms.CheckBox
        Me.gbxMisc = New System.Windows.Forms.GroupBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.cbxAuto = New System.Windows.Forms.CheckBox
        Me.txtAuto = New System.Windows.Forms.TextBox
        Me.cbxObfuscate = New System.Windows.Forms.CheckBox
        Me.fbdAuto = New System.Windows.Forms.FolderBrowserDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxLogOpt.SuspendLayout()
        Me.gbxFolder.SuspendLayout()
        Me.gbxMisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(530, 347)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(165, 43)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.DeepSkyBlue
        Me.OK_Button.FlatAppearance.BorderSize = 2
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.ForeColor = System.Drawing.Color.Green
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(74, 37)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.DeepSkyBlue
        Me.Cancel_Button.FlatAppearance.BorderSize = 2
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.Color.Maroon
        Me.Cancel_Button.Location = New System.Drawing.Point(85, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 37)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'gbxLogOpt
        '
        Me.gbxLogOpt.Controls.Add(Me.cbxErrorLog)
        Me.gbxLogOpt.Controls.Add(Me.rdbAlwaysLog)
        Me.gbxLogOpt.Controls.Add(Me.rdbNoLog)
        Me.gbxLogOpt.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxLogOpt.ForeColor = System.Drawing.Color.Green
        Me.gbxLogOpt.Location = New System.Drawing.Point(12, 12)
        Me.gbxLogOpt.Name = "gbxLogOpt"
        Me.gbxLogOpt.Size = New System.Drawing.Size(248, 223)
        Me.gbxLogOpt.TabIndex = 1
        Me.gbxLogOpt.TabStop = False
        Me.gbxLogOpt.Text = "Logs"
        '
        'cbxErrorLog
        '
        Me.cbxErrorLog.AutoSize = True
        Me.cbxErrorLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxErrorLog.Location = New System.Drawing.Point(14, 179)
        Me.cbxErrorLog.Name = "cbxErrorLog"
        Me.cbxErrorLog.Size = New System.Drawing.Size(171, 15)
        Me.cbxErrorLog.TabIndex = 3
        Me.cbxErrorLog.Text = "Log Errors to Desktop"
        Me.ttpInfo.SetToolTip(Me.cbxErrorLog, "When this option is selected, Encryptor will log" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "errors regardless of whatever option is selected abov" & _
                "e.")
        Me.cbxErrorLog.UseVisualStyleBackColor = True
        '
        'rdbAlwaysLog
        '
        Me.rdbAlwaysLog.AutoSize = True
        Me.rdbAlwaysLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAlwaysLog.Location = New System.Drawing.Point(14, 37)
        Me.rdbAlwaysLog.Name = "rdbAlwaysLog"
        Me.rdbAlwaysLog.Size = New System.Drawing.Size(142, 15)
        Me.rdbAlwaysLog.TabIndex = 2
        Me.rdbAlwaysLog.TabStop = True
        Me.rdbAlwaysLog.Text = "Always keep a log"
        Me.rdbAlwaysLog.UseVisualStyleBackColor = True
        '
        'rdbNoLog
        '
        Me.rdbNoLog.AutoSize = True
        Me.rdbNoLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbNoLog.Location = New System.Drawing.Point(14, 79)
        Me.rdbNoLog.Name = "rdbNoLog"
        Me.rdbNoLog.Size = New System.Drawing.Size(135, 15)
        Me.rdbNoLog.TabIndex = 0
        Me.rdbNoLog.TabStop = True
        Me.rdbNoLog.Text = "Don't keep a log"
        Me.rdbNoLog.UseVisualStyleBackColor = True
        '
        'ttpInfo
        '
        Me.ttpInfo.ToolTipTitle = "NOTE:"
        '
        'gbxFolder
        '
        Me.gbxFolder.Controls.Add(Me.cbxFolder)
        Me.gbxFolder.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxFolder.ForeColor = System.Drawing.Color.Green
        Me.gbxFolder.Location = New System.Drawing.Point(12, 241)
        Me.gbxFolder.Name = "gbxFolder"
        Me.gbxFolder.Size = New System.Drawing.Size(248, 100)
        Me.gbxFolder.TabIndex = 2
        Me.gbxFolder.TabStop = False
        Me.gbxFolder.Text = "Folder Processing"
        '
        'cbxFolder
        '
        Me.cbxFolder.AutoSize = True
        Me.cbxFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxFolder.Location = New System.Drawing.Point(14, 41)
        Me.cbxFolder.Name = "cbxFolder"
        Me.cbxFolder.Size = New System.Drawing.Size(206, 15)
        Me.cbxFolder.TabIndex = 0
        Me.cbxFolder.Text = "Recurse folder directories"
        Me.cbxFolder.UseVisualStyleBackColor = True
        '
        'gbxMisc
        '
        Me.gbxMisc.Controls.Add(Me.btnBrowse)
        Me.gbxMisc.Controls.Add(Me.cbxAuto)
        Me.gbxMisc.Controls.Add(Me.txtAuto)
        Me.gbxMisc.Controls.Add(Me.cbxObfuscate)
        Me.gbxMisc.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxMisc.ForeColor = System.Drawing.Color.Green
        Me.gbxMisc.Location = New System.Drawing.Point(266, 12)
        Me.gbxMisc.Name = "gbxMisc"
        Me.gbxMisc.Size = New System.Drawing.Size(429, 329)
        Me.gbxMisc.TabIndex = 4
        Me.gbxMisc.TabStop = False
        Me.gbxMisc.Text = "Miscellaneous"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatAppearance.BorderColor = System.Drawing.Color.DeepSkyBlue
        Me.btnBrowse.FlatAppearance.BorderSize = 2
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnBrowse.Location = New System.Drawing.Point(164, 132)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(100, 31)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'cbxAuto
        '
        Me.cbxAuto.AutoSize = True
        Me.cbxAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxAuto.Location = New System.Drawing.Point(6, 85)
        Me.cbxAuto.Name = "cbxAuto"
        Me.cbxAuto.Size = New System.Drawing.Size(339, 15)
        Me.cbxAuto.TabIndex = 2
        Me.cbxAuto.Text = "Auto encrypt files when added to this folder:"
        Me.cbxAuto.UseVisualStyleBackColor = True
        '
        'txtAuto
        '
        Me.txtAuto.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.txtAuto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAuto.Font = New System.Drawing.Font("Lucida Console", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuto.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.txtAuto.Location = New System.Drawing.Point(6, 108)
        Me.txtAuto.Name = "txtAuto"
        Me.txtAuto.ReadOnly = True
        Me.txtAuto.Size = New System.Drawing.Size(417, 21)
        Me.txtAuto.TabIndex = 1
        '
        'cbxObfuscate
        '
        Me.cbxObfuscate.AutoSize = True
        Me.cbxObfuscate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbxObfuscate.Location = New System.Drawing.Point(6, 32)
        Me.cbxObfuscate.Name = "cbxObfuscate"
        Me.cbxObfuscate.Size = New System.Drawing.Size(227, 15)
        Me.cbxObfuscate.TabIndex = 0
        Me.cbxObfuscate.Text = "Obfuscate encrypted filenames"
        Me.cbxObfuscate.UseVisualStyleBackColor = True
        '
        'dlgOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(707, 402)
        Me.Controls.Add(Me.gbxMisc)
        Me.Controls.Add(Me.gbxFolder)
        Me.Controls.Add(Me.gbxLogOpt)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxLogOpt.ResumeLayout(False)
        Me.gbxLogOpt.PerformLayout()
        Me.gbxFolder.ResumeLayout(False)
        Me.gbxFolder.PerformLayout()
        Me.gbxMisc.ResumeLayout(False)
        Me.gbxMisc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbxLogOpt As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAlwaysLog As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNoLog As System.Windows.Forms.RadioButton
    Friend WithEvents cbxErrorLog As System.Windows.Forms.CheckBox
    Friend WithEvents ttpInfo As System.Windows.Forms.ToolTip
    Friend WithEvents gbxFolder As System.Windows.Forms.GroupBox
    Friend WithEvents cbxFolder As System.Windows.Forms.CheckBox
    Friend WithEvents gbxMisc As System.Windows.Forms.GroupBox
    Friend WithEvents cbxObfuscate As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents cbxAuto As System.Windows.Forms.CheckBox
    Friend WithEvents txtAuto As System.Windows.Forms.TextBox
    Friend WithEvents fbdAuto As System.Windows.Forms.FolderBrowserDialog

End Class
