<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.grpSend = New System.Windows.Forms.GroupBox()
        Me.SndTextBox = New System.Windows.Forms.TextBox()
        Me.SndClearButton = New System.Windows.Forms.Button()
        Me.SndButton = New System.Windows.Forms.Button()
        Me.grpRecv = New System.Windows.Forms.GroupBox()
        Me.RcvClearButton = New System.Windows.Forms.Button()
        Me.RcvTextBox = New System.Windows.Forms.TextBox()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.cmbPortName = New System.Windows.Forms.ComboBox()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.CmbStopBits = New System.Windows.Forms.ComboBox()
        Me.cmbHandShake = New System.Windows.Forms.ComboBox()
        Me.ConnectButton = New System.Windows.Forms.Button()
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox()
        Me.CmbParityBit = New System.Windows.Forms.ComboBox()
        Me.CmbEncode = New System.Windows.Forms.ComboBox()
        Me.Label_CComment = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Ckb_LF = New System.Windows.Forms.CheckBox()
        Me.Ckb_CR = New System.Windows.Forms.CheckBox()
        Me.TB_CRESSONEN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbCressonCmd = New System.Windows.Forms.ComboBox()
        Me.RTxtBox_Comment = New System.Windows.Forms.RichTextBox()
        Me.grpSend.SuspendLayout()
        Me.grpRecv.SuspendLayout()
        Me.grpSetting.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSend
        '
        Me.grpSend.Controls.Add(Me.SndTextBox)
        Me.grpSend.Controls.Add(Me.SndClearButton)
        Me.grpSend.Location = New System.Drawing.Point(8, 181)
        Me.grpSend.Name = "grpSend"
        Me.grpSend.Size = New System.Drawing.Size(592, 200)
        Me.grpSend.TabIndex = 0
        Me.grpSend.TabStop = False
        Me.grpSend.Text = "送信データ"
        '
        'SndTextBox
        '
        Me.SndTextBox.AcceptsReturn = True
        Me.SndTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.SndTextBox.Location = New System.Drawing.Point(37, 16)
        Me.SndTextBox.Multiline = True
        Me.SndTextBox.Name = "SndTextBox"
        Me.SndTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SndTextBox.Size = New System.Drawing.Size(547, 144)
        Me.SndTextBox.TabIndex = 4
        '
        'SndClearButton
        '
        Me.SndClearButton.Location = New System.Drawing.Point(472, 166)
        Me.SndClearButton.Name = "SndClearButton"
        Me.SndClearButton.Size = New System.Drawing.Size(112, 24)
        Me.SndClearButton.TabIndex = 7
        Me.SndClearButton.Text = "Clear TX"
        Me.SndClearButton.UseVisualStyleBackColor = True
        '
        'SndButton
        '
        Me.SndButton.Enabled = False
        Me.SndButton.Location = New System.Drawing.Point(541, 142)
        Me.SndButton.Name = "SndButton"
        Me.SndButton.Size = New System.Drawing.Size(82, 24)
        Me.SndButton.TabIndex = 5
        Me.SndButton.Text = "送信"
        Me.SndButton.UseVisualStyleBackColor = True
        '
        'grpRecv
        '
        Me.grpRecv.Controls.Add(Me.RcvClearButton)
        Me.grpRecv.Location = New System.Drawing.Point(8, 387)
        Me.grpRecv.Name = "grpRecv"
        Me.grpRecv.Size = New System.Drawing.Size(592, 229)
        Me.grpRecv.TabIndex = 1
        Me.grpRecv.TabStop = False
        Me.grpRecv.Text = "受信データ"
        '
        'RcvClearButton
        '
        Me.RcvClearButton.Location = New System.Drawing.Point(472, 197)
        Me.RcvClearButton.Name = "RcvClearButton"
        Me.RcvClearButton.Size = New System.Drawing.Size(112, 24)
        Me.RcvClearButton.TabIndex = 7
        Me.RcvClearButton.Text = "Clea RX"
        Me.RcvClearButton.UseVisualStyleBackColor = True
        '
        'RcvTextBox
        '
        Me.RcvTextBox.AcceptsReturn = True
        Me.RcvTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.RcvTextBox.Location = New System.Drawing.Point(45, 405)
        Me.RcvTextBox.Multiline = True
        Me.RcvTextBox.Name = "RcvTextBox"
        Me.RcvTextBox.ReadOnly = True
        Me.RcvTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RcvTextBox.Size = New System.Drawing.Size(555, 173)
        Me.RcvTextBox.TabIndex = 6
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(541, 91)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(82, 24)
        Me.ExitButton.TabIndex = 7
        Me.ExitButton.Text = "終了"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'cmbPortName
        '
        Me.cmbPortName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPortName.FormattingEnabled = True
        Me.cmbPortName.Location = New System.Drawing.Point(16, 16)
        Me.cmbPortName.Name = "cmbPortName"
        Me.cmbPortName.Size = New System.Drawing.Size(96, 20)
        Me.cmbPortName.TabIndex = 0
        '
        'grpSetting
        '
        Me.grpSetting.Controls.Add(Me.CmbStopBits)
        Me.grpSetting.Controls.Add(Me.cmbHandShake)
        Me.grpSetting.Controls.Add(Me.ConnectButton)
        Me.grpSetting.Controls.Add(Me.cmbBaudRate)
        Me.grpSetting.Controls.Add(Me.CmbParityBit)
        Me.grpSetting.Controls.Add(Me.CmbEncode)
        Me.grpSetting.Controls.Add(Me.cmbPortName)
        Me.grpSetting.Location = New System.Drawing.Point(16, 16)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(613, 48)
        Me.grpSetting.TabIndex = 3
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "シリアルポート設定"
        '
        'CmbStopBits
        '
        Me.CmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStopBits.FormattingEnabled = True
        Me.CmbStopBits.Location = New System.Drawing.Point(480, 16)
        Me.CmbStopBits.Name = "CmbStopBits"
        Me.CmbStopBits.Size = New System.Drawing.Size(59, 20)
        Me.CmbStopBits.TabIndex = 2
        '
        'cmbHandShake
        '
        Me.cmbHandShake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHandShake.FormattingEnabled = True
        Me.cmbHandShake.Location = New System.Drawing.Point(218, 16)
        Me.cmbHandShake.Name = "cmbHandShake"
        Me.cmbHandShake.Size = New System.Drawing.Size(142, 20)
        Me.cmbHandShake.TabIndex = 2
        '
        'ConnectButton
        '
        Me.ConnectButton.Location = New System.Drawing.Point(545, 13)
        Me.ConnectButton.Name = "ConnectButton"
        Me.ConnectButton.Size = New System.Drawing.Size(62, 24)
        Me.ConnectButton.TabIndex = 3
        Me.ConnectButton.Text = "接続"
        Me.ConnectButton.UseVisualStyleBackColor = True
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.FormattingEnabled = True
        Me.cmbBaudRate.Location = New System.Drawing.Point(118, 16)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(94, 20)
        Me.cmbBaudRate.TabIndex = 1
        '
        'CmbParityBit
        '
        Me.CmbParityBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbParityBit.FormattingEnabled = True
        Me.CmbParityBit.Location = New System.Drawing.Point(423, 16)
        Me.CmbParityBit.Name = "CmbParityBit"
        Me.CmbParityBit.Size = New System.Drawing.Size(51, 20)
        Me.CmbParityBit.TabIndex = 0
        '
        'CmbEncode
        '
        Me.CmbEncode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbEncode.FormattingEnabled = True
        Me.CmbEncode.Location = New System.Drawing.Point(366, 16)
        Me.CmbEncode.Name = "CmbEncode"
        Me.CmbEncode.Size = New System.Drawing.Size(51, 20)
        Me.CmbEncode.TabIndex = 0
        '
        'Label_CComment
        '
        Me.Label_CComment.AutoSize = True
        Me.Label_CComment.Location = New System.Drawing.Point(295, 20)
        Me.Label_CComment.Name = "Label_CComment"
        Me.Label_CComment.Size = New System.Drawing.Size(99, 12)
        Me.Label_CComment.TabIndex = 8
        Me.Label_CComment.Text = "Cresson Comment"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Ckb_LF)
        Me.GroupBox1.Controls.Add(Me.Ckb_CR)
        Me.GroupBox1.Controls.Add(Me.TB_CRESSONEN)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label_CComment)
        Me.GroupBox1.Controls.Add(Me.CmbCressonCmd)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 105)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CRESSON設定"
        '
        'Ckb_LF
        '
        Me.Ckb_LF.AutoSize = True
        Me.Ckb_LF.Checked = True
        Me.Ckb_LF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ckb_LF.Location = New System.Drawing.Point(460, 21)
        Me.Ckb_LF.Name = "Ckb_LF"
        Me.Ckb_LF.Size = New System.Drawing.Size(37, 16)
        Me.Ckb_LF.TabIndex = 10
        Me.Ckb_LF.Text = "LF"
        Me.Ckb_LF.UseVisualStyleBackColor = True
        '
        'Ckb_CR
        '
        Me.Ckb_CR.AutoSize = True
        Me.Ckb_CR.Location = New System.Drawing.Point(414, 21)
        Me.Ckb_CR.Name = "Ckb_CR"
        Me.Ckb_CR.Size = New System.Drawing.Size(40, 16)
        Me.Ckb_CR.TabIndex = 10
        Me.Ckb_CR.Text = "CR"
        Me.Ckb_CR.UseVisualStyleBackColor = True
        '
        'TB_CRESSONEN
        '
        Me.TB_CRESSONEN.Location = New System.Drawing.Point(182, 17)
        Me.TB_CRESSONEN.Name = "TB_CRESSONEN"
        Me.TB_CRESSONEN.Size = New System.Drawing.Size(95, 19)
        Me.TB_CRESSONEN.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cresson CMD:"
        '
        'CmbCressonCmd
        '
        Me.CmbCressonCmd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCressonCmd.FormattingEnabled = True
        Me.CmbCressonCmd.Location = New System.Drawing.Point(91, 16)
        Me.CmbCressonCmd.Name = "CmbCressonCmd"
        Me.CmbCressonCmd.Size = New System.Drawing.Size(85, 20)
        Me.CmbCressonCmd.TabIndex = 0
        '
        'RTxtBox_Comment
        '
        Me.RTxtBox_Comment.BackColor = System.Drawing.SystemColors.Info
        Me.RTxtBox_Comment.Location = New System.Drawing.Point(45, 112)
        Me.RTxtBox_Comment.Name = "RTxtBox_Comment"
        Me.RTxtBox_Comment.Size = New System.Drawing.Size(469, 54)
        Me.RTxtBox_Comment.TabIndex = 8
        Me.RTxtBox_Comment.Text = ""
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 620)
        Me.Controls.Add(Me.RTxtBox_Comment)
        Me.Controls.Add(Me.SndButton)
        Me.Controls.Add(Me.RcvTextBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpSetting)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.grpRecv)
        Me.Controls.Add(Me.grpSend)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Cresson通信プログラム"
        Me.grpSend.ResumeLayout(False)
        Me.grpSend.PerformLayout()
        Me.grpRecv.ResumeLayout(False)
        Me.grpSetting.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpSend As System.Windows.Forms.GroupBox
    Friend WithEvents SndButton As System.Windows.Forms.Button
    Friend WithEvents SndTextBox As System.Windows.Forms.TextBox
    Friend WithEvents grpRecv As System.Windows.Forms.GroupBox
    Friend WithEvents RcvTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents cmbPortName As System.Windows.Forms.ComboBox
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents ConnectButton As System.Windows.Forms.Button
    Friend WithEvents Label_CComment As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbCressonCmd As System.Windows.Forms.ComboBox
    Friend WithEvents CmbEncode As System.Windows.Forms.ComboBox
    Friend WithEvents CmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents CmbParityBit As System.Windows.Forms.ComboBox
    Friend WithEvents RTxtBox_Comment As System.Windows.Forms.RichTextBox
    Friend WithEvents TB_CRESSONEN As System.Windows.Forms.TextBox
    Friend WithEvents SndClearButton As System.Windows.Forms.Button
    Friend WithEvents RcvClearButton As System.Windows.Forms.Button
    Friend WithEvents Ckb_LF As System.Windows.Forms.CheckBox
    Friend WithEvents Ckb_CR As System.Windows.Forms.CheckBox

End Class
