<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.flowLP_SubOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.ckbUnlockOutput = New System.Windows.Forms.CheckBox()
        Me.buttonCopy = New System.Windows.Forms.Button()
        Me.flowLP_SubInput = New System.Windows.Forms.FlowLayoutPanel()
        Me.labSignKey = New System.Windows.Forms.Label()
        Me.cBoxSignKey = New System.Windows.Forms.ComboBox()
        Me.labCrypKey = New System.Windows.Forms.Label()
        Me.cBoxCrypKey = New System.Windows.Forms.ComboBox()
        Me.tBoxOutput = New System.Windows.Forms.TextBox()
        Me.tBoxInput = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.gpBoxSend = New System.Windows.Forms.GroupBox()
        Me.ckbSign = New System.Windows.Forms.CheckBox()
        Me.ckbEncrypt = New System.Windows.Forms.CheckBox()
        Me.gpBoxReceive = New System.Windows.Forms.GroupBox()
        Me.ckbDecrypt = New System.Windows.Forms.CheckBox()
        Me.buttonExecute = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.buttonTest = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.labelOutputStatus = New System.Windows.Forms.Label()
        Me.buttonGetPubKey = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.buttonClearInput = New System.Windows.Forms.Button()
        Me.tBoxGPGOut = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.flowLP_SubOutput.SuspendLayout()
        Me.flowLP_SubInput.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.gpBoxSend.SuspendLayout()
        Me.gpBoxReceive.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tBoxGPGOut, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.MenuStrip1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(624, 462)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.flowLP_SubOutput, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.flowLP_SubInput, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tBoxOutput, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tBoxInput, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonTest, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel2, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(618, 356)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'flowLP_SubOutput
        '
        Me.flowLP_SubOutput.Controls.Add(Me.ckbUnlockOutput)
        Me.flowLP_SubOutput.Controls.Add(Me.buttonCopy)
        Me.flowLP_SubOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowLP_SubOutput.Location = New System.Drawing.Point(23, 331)
        Me.flowLP_SubOutput.Name = "flowLP_SubOutput"
        Me.flowLP_SubOutput.Size = New System.Drawing.Size(472, 22)
        Me.flowLP_SubOutput.TabIndex = 8
        '
        'ckbUnlockOutput
        '
        Me.ckbUnlockOutput.AutoSize = True
        Me.ckbUnlockOutput.Location = New System.Drawing.Point(3, 3)
        Me.ckbUnlockOutput.Name = "ckbUnlockOutput"
        Me.ckbUnlockOutput.Size = New System.Drawing.Size(66, 17)
        Me.ckbUnlockOutput.TabIndex = 17
        Me.ckbUnlockOutput.Text = "Unlock?"
        Me.ToolTip1.SetToolTip(Me.ckbUnlockOutput, "To prevent accidental modification, the output field is locked. Check this box to " & _
        "unlock it.")
        Me.ckbUnlockOutput.UseVisualStyleBackColor = True
        '
        'buttonCopy
        '
        Me.buttonCopy.AutoSize = True
        Me.buttonCopy.Location = New System.Drawing.Point(75, 0)
        Me.buttonCopy.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.buttonCopy.Name = "buttonCopy"
        Me.buttonCopy.Size = New System.Drawing.Size(110, 23)
        Me.buttonCopy.TabIndex = 16
        Me.buttonCopy.Text = "Copy to clipboard"
        Me.buttonCopy.UseVisualStyleBackColor = True
        '
        'flowLP_SubInput
        '
        Me.flowLP_SubInput.Controls.Add(Me.labSignKey)
        Me.flowLP_SubInput.Controls.Add(Me.cBoxSignKey)
        Me.flowLP_SubInput.Controls.Add(Me.labCrypKey)
        Me.flowLP_SubInput.Controls.Add(Me.cBoxCrypKey)
        Me.flowLP_SubInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowLP_SubInput.Location = New System.Drawing.Point(23, 153)
        Me.flowLP_SubInput.Name = "flowLP_SubInput"
        Me.flowLP_SubInput.Size = New System.Drawing.Size(472, 22)
        Me.flowLP_SubInput.TabIndex = 3
        '
        'labSignKey
        '
        Me.labSignKey.Location = New System.Drawing.Point(0, 2)
        Me.labSignKey.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.labSignKey.Name = "labSignKey"
        Me.labSignKey.Size = New System.Drawing.Size(77, 13)
        Me.labSignKey.TabIndex = 5
        Me.labSignKey.Text = "Sign key:"
        '
        'cBoxSignKey
        '
        Me.cBoxSignKey.FormattingEnabled = True
        Me.cBoxSignKey.Location = New System.Drawing.Point(80, 0)
        Me.cBoxSignKey.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.cBoxSignKey.Name = "cBoxSignKey"
        Me.cBoxSignKey.Size = New System.Drawing.Size(163, 21)
        Me.cBoxSignKey.TabIndex = 8
        '
        'labCrypKey
        '
        Me.labCrypKey.AutoSize = True
        Me.labCrypKey.Location = New System.Drawing.Point(246, 2)
        Me.labCrypKey.Margin = New System.Windows.Forms.Padding(3, 2, 0, 0)
        Me.labCrypKey.Name = "labCrypKey"
        Me.labCrypKey.Size = New System.Drawing.Size(60, 13)
        Me.labCrypKey.TabIndex = 6
        Me.labCrypKey.Text = "Cipher key:"
        Me.ToolTip1.SetToolTip(Me.labCrypKey, "Public key to use for encryption." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "This can be either the key ID or an e-mail associated to the key." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
        "Typically you'll want to set this to your recipient's e-mail address.")
        '
        'cBoxCrypKey
        '
        Me.cBoxCrypKey.FormattingEnabled = True
        Me.cBoxCrypKey.Location = New System.Drawing.Point(309, 0)
        Me.cBoxCrypKey.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.cBoxCrypKey.Name = "cBoxCrypKey"
        Me.cBoxCrypKey.Size = New System.Drawing.Size(163, 21)
        Me.cBoxCrypKey.TabIndex = 9
        '
        'tBoxOutput
        '
        Me.tBoxOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tBoxOutput.Location = New System.Drawing.Point(23, 181)
        Me.tBoxOutput.Multiline = True
        Me.tBoxOutput.Name = "tBoxOutput"
        Me.tBoxOutput.ReadOnly = True
        Me.tBoxOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tBoxOutput.Size = New System.Drawing.Size(472, 144)
        Me.tBoxOutput.TabIndex = 10
        '
        'tBoxInput
        '
        Me.tBoxInput.AcceptsReturn = True
        Me.tBoxInput.AcceptsTab = True
        Me.tBoxInput.AllowDrop = True
        Me.tBoxInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tBoxInput.Location = New System.Drawing.Point(23, 3)
        Me.tBoxInput.Multiline = True
        Me.tBoxInput.Name = "tBoxInput"
        Me.tBoxInput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tBoxInput.Size = New System.Drawing.Size(472, 144)
        Me.tBoxInput.TabIndex = 11
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.gpBoxSend)
        Me.FlowLayoutPanel1.Controls.Add(Me.gpBoxReceive)
        Me.FlowLayoutPanel1.Controls.Add(Me.buttonExecute)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(501, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(114, 144)
        Me.FlowLayoutPanel1.TabIndex = 15
        '
        'gpBoxSend
        '
        Me.gpBoxSend.Controls.Add(Me.ckbSign)
        Me.gpBoxSend.Controls.Add(Me.ckbEncrypt)
        Me.gpBoxSend.Location = New System.Drawing.Point(3, 3)
        Me.gpBoxSend.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.gpBoxSend.Name = "gpBoxSend"
        Me.gpBoxSend.Size = New System.Drawing.Size(105, 66)
        Me.gpBoxSend.TabIndex = 14
        Me.gpBoxSend.TabStop = False
        Me.gpBoxSend.Text = "Send"
        '
        'ckbSign
        '
        Me.ckbSign.AutoSize = True
        Me.ckbSign.Location = New System.Drawing.Point(6, 42)
        Me.ckbSign.Name = "ckbSign"
        Me.ckbSign.Size = New System.Drawing.Size(47, 17)
        Me.ckbSign.TabIndex = 13
        Me.ckbSign.Text = "Sign"
        Me.ckbSign.UseVisualStyleBackColor = True
        '
        'ckbEncrypt
        '
        Me.ckbEncrypt.AutoSize = True
        Me.ckbEncrypt.Location = New System.Drawing.Point(6, 19)
        Me.ckbEncrypt.Name = "ckbEncrypt"
        Me.ckbEncrypt.Size = New System.Drawing.Size(62, 17)
        Me.ckbEncrypt.TabIndex = 12
        Me.ckbEncrypt.Text = "Encrypt"
        Me.ckbEncrypt.UseVisualStyleBackColor = True
        '
        'gpBoxReceive
        '
        Me.gpBoxReceive.Controls.Add(Me.ckbDecrypt)
        Me.gpBoxReceive.Location = New System.Drawing.Point(3, 72)
        Me.gpBoxReceive.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.gpBoxReceive.Name = "gpBoxReceive"
        Me.gpBoxReceive.Size = New System.Drawing.Size(105, 43)
        Me.gpBoxReceive.TabIndex = 15
        Me.gpBoxReceive.TabStop = False
        Me.gpBoxReceive.Text = "Receive"
        '
        'ckbDecrypt
        '
        Me.ckbDecrypt.AutoSize = True
        Me.ckbDecrypt.Location = New System.Drawing.Point(6, 19)
        Me.ckbDecrypt.Name = "ckbDecrypt"
        Me.ckbDecrypt.Size = New System.Drawing.Size(94, 17)
        Me.ckbDecrypt.TabIndex = 12
        Me.ckbDecrypt.Text = "Decrypt/Verify"
        Me.ckbDecrypt.UseVisualStyleBackColor = True
        '
        'buttonExecute
        '
        Me.buttonExecute.AutoSize = True
        Me.buttonExecute.Location = New System.Drawing.Point(3, 118)
        Me.buttonExecute.Name = "buttonExecute"
        Me.buttonExecute.Size = New System.Drawing.Size(60, 23)
        Me.buttonExecute.TabIndex = 9
        Me.buttonExecute.Text = "Execute"
        Me.buttonExecute.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(501, 331)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(114, 20)
        Me.TextBox1.TabIndex = 14
        Me.TextBox1.Visible = False
        '
        'buttonTest
        '
        Me.buttonTest.Location = New System.Drawing.Point(501, 153)
        Me.buttonTest.Name = "buttonTest"
        Me.buttonTest.Size = New System.Drawing.Size(60, 22)
        Me.buttonTest.TabIndex = 14
        Me.buttonTest.Text = "Test"
        Me.buttonTest.UseVisualStyleBackColor = True
        Me.buttonTest.Visible = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.labelOutputStatus)
        Me.FlowLayoutPanel2.Controls.Add(Me.buttonGetPubKey)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(501, 181)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(114, 144)
        Me.FlowLayoutPanel2.TabIndex = 16
        '
        'labelOutputStatus
        '
        Me.labelOutputStatus.AutoSize = True
        Me.labelOutputStatus.Location = New System.Drawing.Point(3, 0)
        Me.labelOutputStatus.Name = "labelOutputStatus"
        Me.labelOutputStatus.Size = New System.Drawing.Size(91, 13)
        Me.labelOutputStatus.TabIndex = 0
        Me.labelOutputStatus.Text = "labelOutputStatus"
        '
        'buttonGetPubKey
        '
        Me.buttonGetPubKey.AutoSize = True
        Me.buttonGetPubKey.Location = New System.Drawing.Point(3, 16)
        Me.buttonGetPubKey.Name = "buttonGetPubKey"
        Me.buttonGetPubKey.Size = New System.Drawing.Size(111, 36)
        Me.buttonGetPubKey.TabIndex = 1
        Me.buttonGetPubKey.Text = "Get public key" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and reverify"
        Me.ToolTip1.SetToolTip(Me.buttonGetPubKey, "GnuPG will try to fetch the missing public key, and if successful will again try t" & _
        "o verify the signature.")
        Me.buttonGetPubKey.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.buttonClearInput)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(20, 150)
        Me.FlowLayoutPanel3.TabIndex = 18
        '
        'buttonClearInput
        '
        Me.buttonClearInput.Location = New System.Drawing.Point(0, 0)
        Me.buttonClearInput.Margin = New System.Windows.Forms.Padding(0)
        Me.buttonClearInput.Name = "buttonClearInput"
        Me.buttonClearInput.Size = New System.Drawing.Size(20, 23)
        Me.buttonClearInput.TabIndex = 17
        Me.buttonClearInput.Text = "C"
        Me.buttonClearInput.UseVisualStyleBackColor = True
        '
        'tBoxGPGOut
        '
        Me.tBoxGPGOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tBoxGPGOut.Location = New System.Drawing.Point(3, 385)
        Me.tBoxGPGOut.Multiline = True
        Me.tBoxGPGOut.Name = "tBoxGPGOut"
        Me.tBoxGPGOut.ReadOnly = True
        Me.tBoxGPGOut.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tBoxGPGOut.Size = New System.Drawing.Size(618, 74)
        Me.tBoxGPGOut.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 20)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 16)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.SettingsToolStripMenuItem.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 16)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'MainWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 462)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(640, 500)
        Me.Name = "MainWindow"
        Me.Text = "VisualGPG"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.flowLP_SubOutput.ResumeLayout(False)
        Me.flowLP_SubOutput.PerformLayout()
        Me.flowLP_SubInput.ResumeLayout(False)
        Me.flowLP_SubInput.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.gpBoxSend.ResumeLayout(False)
        Me.gpBoxSend.PerformLayout()
        Me.gpBoxReceive.ResumeLayout(False)
        Me.gpBoxReceive.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flowLP_SubInput As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents labSignKey As System.Windows.Forms.Label
    Friend WithEvents labCrypKey As System.Windows.Forms.Label
    Friend WithEvents flowLP_SubOutput As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents buttonExecute As System.Windows.Forms.Button
    Friend WithEvents tBoxOutput As System.Windows.Forms.TextBox
    Friend WithEvents tBoxInput As System.Windows.Forms.TextBox
    Friend WithEvents ckbSign As System.Windows.Forms.CheckBox
    Friend WithEvents ckbEncrypt As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tBoxGPGOut As System.Windows.Forms.TextBox
    Friend WithEvents buttonTest As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cBoxSignKey As System.Windows.Forms.ComboBox
    Friend WithEvents buttonCopy As System.Windows.Forms.Button
    Friend WithEvents ckbUnlockOutput As System.Windows.Forms.CheckBox
    Friend WithEvents gpBoxSend As System.Windows.Forms.GroupBox
    Friend WithEvents gpBoxReceive As System.Windows.Forms.GroupBox
    Friend WithEvents ckbDecrypt As System.Windows.Forms.CheckBox
    Friend WithEvents cBoxCrypKey As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents labelOutputStatus As System.Windows.Forms.Label
    Friend WithEvents buttonGetPubKey As System.Windows.Forms.Button
    Friend WithEvents buttonClearInput As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel

End Class
