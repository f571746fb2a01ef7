<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubConfig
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubConfig))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCommand = New System.Windows.Forms.Label
        Me.txtCommand = New System.Windows.Forms.TextBox
        Me.lblParameter = New System.Windows.Forms.Label
        Me.txtParameter = New System.Windows.Forms.TextBox
        Me.grpTaikiKaijo = New System.Windows.Forms.GroupBox
        Me.nudCpuMemSecondMem = New System.Windows.Forms.NumericUpDown
        Me.lblMemPercent = New System.Windows.Forms.Label
        Me.cbxCpuMemSecondMem = New System.Windows.Forms.CheckBox
        Me.cbxCpuMemSecondCpu = New System.Windows.Forms.CheckBox
        Me.nudCpuMemSecond = New System.Windows.Forms.NumericUpDown
        Me.nudSecondSecond = New System.Windows.Forms.NumericUpDown
        Me.nudCpuMemSecondCpu = New System.Windows.Forms.NumericUpDown
        Me.lblSecondSecond = New System.Windows.Forms.Label
        Me.lblCpuMemSecond = New System.Windows.Forms.Label
        Me.lblCpuMemKeizoku = New System.Windows.Forms.Label
        Me.lblCpuPercent = New System.Windows.Forms.Label
        Me.rbnNone = New System.Windows.Forms.RadioButton
        Me.rbnNextButton = New System.Windows.Forms.RadioButton
        Me.rbnSecond = New System.Windows.Forms.RadioButton
        Me.rbnCpuMemSecond = New System.Windows.Forms.RadioButton
        Me.rbnProgram = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblWindowSize = New System.Windows.Forms.Label
        Me.cboWindowSize = New System.Windows.Forms.ComboBox
        Me.btnCommand = New System.Windows.Forms.Button
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.btnTestRun = New System.Windows.Forms.Button
        Me.lblRunAs = New System.Windows.Forms.Label
        Me.cbxRunAs = New System.Windows.Forms.CheckBox
        Me.btnWorkFolder = New System.Windows.Forms.Button
        Me.txtWorkFolder = New System.Windows.Forms.TextBox
        Me.lblWorkFolder = New System.Windows.Forms.Label
        Me.hpChm = New System.Windows.Forms.HelpProvider
        Me.grpTaikiKaijo.SuspendLayout()
        CType(Me.nudCpuMemSecondMem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCpuMemSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSecondSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCpuMemSecondCpu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(140, 28)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(353, 19)
        Me.txtName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.Location = New System.Drawing.Point(20, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(118, 19)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "名前　　　　　　："
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCommand
        '
        Me.lblCommand.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblCommand.Location = New System.Drawing.Point(20, 53)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.Size = New System.Drawing.Size(118, 19)
        Me.lblCommand.TabIndex = 2
        Me.lblCommand.Text = "コマンド　　　　："
        Me.lblCommand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCommand
        '
        Me.txtCommand.AllowDrop = True
        Me.txtCommand.Location = New System.Drawing.Point(140, 53)
        Me.txtCommand.Name = "txtCommand"
        Me.txtCommand.Size = New System.Drawing.Size(282, 19)
        Me.txtCommand.TabIndex = 3
        '
        'lblParameter
        '
        Me.lblParameter.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblParameter.Location = New System.Drawing.Point(20, 103)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(118, 19)
        Me.lblParameter.TabIndex = 8
        Me.lblParameter.Text = "パラメータ　　　："
        Me.lblParameter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParameter
        '
        Me.txtParameter.Location = New System.Drawing.Point(140, 103)
        Me.txtParameter.Name = "txtParameter"
        Me.txtParameter.Size = New System.Drawing.Size(353, 19)
        Me.txtParameter.TabIndex = 9
        '
        'grpTaikiKaijo
        '
        Me.grpTaikiKaijo.Controls.Add(Me.nudCpuMemSecondMem)
        Me.grpTaikiKaijo.Controls.Add(Me.lblMemPercent)
        Me.grpTaikiKaijo.Controls.Add(Me.cbxCpuMemSecondMem)
        Me.grpTaikiKaijo.Controls.Add(Me.cbxCpuMemSecondCpu)
        Me.grpTaikiKaijo.Controls.Add(Me.nudCpuMemSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.nudSecondSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.nudCpuMemSecondCpu)
        Me.grpTaikiKaijo.Controls.Add(Me.lblSecondSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.lblCpuMemSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.lblCpuMemKeizoku)
        Me.grpTaikiKaijo.Controls.Add(Me.lblCpuPercent)
        Me.grpTaikiKaijo.Controls.Add(Me.rbnNone)
        Me.grpTaikiKaijo.Controls.Add(Me.rbnNextButton)
        Me.grpTaikiKaijo.Controls.Add(Me.rbnSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.rbnCpuMemSecond)
        Me.grpTaikiKaijo.Controls.Add(Me.rbnProgram)
        Me.grpTaikiKaijo.Location = New System.Drawing.Point(12, 212)
        Me.grpTaikiKaijo.Name = "grpTaikiKaijo"
        Me.grpTaikiKaijo.Size = New System.Drawing.Size(511, 207)
        Me.grpTaikiKaijo.TabIndex = 1
        Me.grpTaikiKaijo.TabStop = False
        Me.grpTaikiKaijo.Text = "待機解除設定"
        '
        'nudCpuMemSecondMem
        '
        Me.nudCpuMemSecondMem.Location = New System.Drawing.Point(144, 154)
        Me.nudCpuMemSecondMem.Name = "nudCpuMemSecondMem"
        Me.nudCpuMemSecondMem.Size = New System.Drawing.Size(49, 19)
        Me.nudCpuMemSecondMem.TabIndex = 10
        Me.nudCpuMemSecondMem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMemPercent
        '
        Me.lblMemPercent.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemPercent.Location = New System.Drawing.Point(198, 154)
        Me.lblMemPercent.Name = "lblMemPercent"
        Me.lblMemPercent.Size = New System.Drawing.Size(42, 19)
        Me.lblMemPercent.TabIndex = 11
        Me.lblMemPercent.Text = "%以下"
        Me.lblMemPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxCpuMemSecondMem
        '
        Me.cbxCpuMemSecondMem.Location = New System.Drawing.Point(38, 155)
        Me.cbxCpuMemSecondMem.Name = "cbxCpuMemSecondMem"
        Me.cbxCpuMemSecondMem.Size = New System.Drawing.Size(100, 16)
        Me.cbxCpuMemSecondMem.TabIndex = 9
        Me.cbxCpuMemSecondMem.Text = "メモリ使用率　："
        Me.cbxCpuMemSecondMem.UseVisualStyleBackColor = True
        '
        'cbxCpuMemSecondCpu
        '
        Me.cbxCpuMemSecondCpu.Location = New System.Drawing.Point(38, 131)
        Me.cbxCpuMemSecondCpu.Name = "cbxCpuMemSecondCpu"
        Me.cbxCpuMemSecondCpu.Size = New System.Drawing.Size(100, 16)
        Me.cbxCpuMemSecondCpu.TabIndex = 6
        Me.cbxCpuMemSecondCpu.Text = "CPU使用率　："
        Me.cbxCpuMemSecondCpu.UseVisualStyleBackColor = True
        '
        'nudCpuMemSecond
        '
        Me.nudCpuMemSecond.Location = New System.Drawing.Point(321, 142)
        Me.nudCpuMemSecond.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudCpuMemSecond.Name = "nudCpuMemSecond"
        Me.nudCpuMemSecond.Size = New System.Drawing.Size(49, 19)
        Me.nudCpuMemSecond.TabIndex = 13
        Me.nudCpuMemSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudSecondSecond
        '
        Me.nudSecondSecond.Location = New System.Drawing.Point(38, 86)
        Me.nudSecondSecond.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudSecondSecond.Name = "nudSecondSecond"
        Me.nudSecondSecond.Size = New System.Drawing.Size(49, 19)
        Me.nudSecondSecond.TabIndex = 3
        Me.nudSecondSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudCpuMemSecondCpu
        '
        Me.nudCpuMemSecondCpu.Location = New System.Drawing.Point(144, 130)
        Me.nudCpuMemSecondCpu.Name = "nudCpuMemSecondCpu"
        Me.nudCpuMemSecondCpu.Size = New System.Drawing.Size(49, 19)
        Me.nudCpuMemSecondCpu.TabIndex = 7
        Me.nudCpuMemSecondCpu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSecondSecond
        '
        Me.lblSecondSecond.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSecondSecond.Location = New System.Drawing.Point(93, 88)
        Me.lblSecondSecond.Name = "lblSecondSecond"
        Me.lblSecondSecond.Size = New System.Drawing.Size(46, 19)
        Me.lblSecondSecond.TabIndex = 4
        Me.lblSecondSecond.Text = "秒"
        Me.lblSecondSecond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCpuMemSecond
        '
        Me.lblCpuMemSecond.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCpuMemSecond.Location = New System.Drawing.Point(376, 142)
        Me.lblCpuMemSecond.Name = "lblCpuMemSecond"
        Me.lblCpuMemSecond.Size = New System.Drawing.Size(46, 19)
        Me.lblCpuMemSecond.TabIndex = 14
        Me.lblCpuMemSecond.Text = "秒"
        Me.lblCpuMemSecond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCpuMemKeizoku
        '
        Me.lblCpuMemKeizoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCpuMemKeizoku.Location = New System.Drawing.Point(239, 142)
        Me.lblCpuMemKeizoku.Name = "lblCpuMemKeizoku"
        Me.lblCpuMemKeizoku.Size = New System.Drawing.Size(79, 19)
        Me.lblCpuMemKeizoku.TabIndex = 12
        Me.lblCpuMemKeizoku.Text = "継続時間　："
        Me.lblCpuMemKeizoku.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCpuPercent
        '
        Me.lblCpuPercent.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCpuPercent.Location = New System.Drawing.Point(198, 130)
        Me.lblCpuPercent.Name = "lblCpuPercent"
        Me.lblCpuPercent.Size = New System.Drawing.Size(42, 19)
        Me.lblCpuPercent.TabIndex = 8
        Me.lblCpuPercent.Text = "%以下"
        Me.lblCpuPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbnNone
        '
        Me.rbnNone.AutoSize = True
        Me.rbnNone.Checked = True
        Me.rbnNone.Location = New System.Drawing.Point(18, 24)
        Me.rbnNone.Name = "rbnNone"
        Me.rbnNone.Size = New System.Drawing.Size(66, 16)
        Me.rbnNone.TabIndex = 0
        Me.rbnNone.TabStop = True
        Me.rbnNone.Text = "待機なし"
        Me.rbnNone.UseVisualStyleBackColor = True
        '
        'rbnNextButton
        '
        Me.rbnNextButton.AutoSize = True
        Me.rbnNextButton.Location = New System.Drawing.Point(18, 179)
        Me.rbnNextButton.Name = "rbnNextButton"
        Me.rbnNextButton.Size = New System.Drawing.Size(165, 16)
        Me.rbnNextButton.TabIndex = 15
        Me.rbnNextButton.Text = "[次へ]ボタンがクリックされたとき"
        Me.rbnNextButton.UseVisualStyleBackColor = True
        '
        'rbnSecond
        '
        Me.rbnSecond.AutoSize = True
        Me.rbnSecond.Location = New System.Drawing.Point(18, 68)
        Me.rbnSecond.Name = "rbnSecond"
        Me.rbnSecond.Size = New System.Drawing.Size(150, 16)
        Me.rbnSecond.TabIndex = 2
        Me.rbnSecond.Text = "下記の時間が経過したとき"
        Me.rbnSecond.UseVisualStyleBackColor = True
        '
        'rbnCpuMemSecond
        '
        Me.rbnCpuMemSecond.AutoSize = True
        Me.rbnCpuMemSecond.Location = New System.Drawing.Point(18, 110)
        Me.rbnCpuMemSecond.Name = "rbnCpuMemSecond"
        Me.rbnCpuMemSecond.Size = New System.Drawing.Size(199, 16)
        Me.rbnCpuMemSecond.TabIndex = 5
        Me.rbnCpuMemSecond.Text = "下記のCPU/メモリ使用率になったとき"
        Me.rbnCpuMemSecond.UseVisualStyleBackColor = True
        '
        'rbnProgram
        '
        Me.rbnProgram.AutoSize = True
        Me.rbnProgram.Location = New System.Drawing.Point(18, 46)
        Me.rbnProgram.Name = "rbnProgram"
        Me.rbnProgram.Size = New System.Drawing.Size(137, 16)
        Me.rbnProgram.TabIndex = 1
        Me.rbnProgram.Text = "プログラムが終了したとき"
        Me.rbnProgram.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(440, 425)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 30)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(349, 425)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(83, 30)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK(&O)"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblWindowSize
        '
        Me.lblWindowSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblWindowSize.Location = New System.Drawing.Point(20, 128)
        Me.lblWindowSize.Name = "lblWindowSize"
        Me.lblWindowSize.Size = New System.Drawing.Size(118, 19)
        Me.lblWindowSize.TabIndex = 10
        Me.lblWindowSize.Text = "実行時の大きさ　："
        Me.lblWindowSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWindowSize
        '
        Me.cboWindowSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowSize.FormattingEnabled = True
        Me.cboWindowSize.Location = New System.Drawing.Point(140, 128)
        Me.cboWindowSize.Name = "cboWindowSize"
        Me.cboWindowSize.Size = New System.Drawing.Size(171, 20)
        Me.cboWindowSize.TabIndex = 11
        '
        'btnCommand
        '
        Me.btnCommand.Location = New System.Drawing.Point(428, 53)
        Me.btnCommand.Name = "btnCommand"
        Me.btnCommand.Size = New System.Drawing.Size(65, 19)
        Me.btnCommand.TabIndex = 4
        Me.btnCommand.Text = "参照"
        Me.btnCommand.UseVisualStyleBackColor = True
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.btnTestRun)
        Me.grpBase.Controls.Add(Me.lblRunAs)
        Me.grpBase.Controls.Add(Me.cbxRunAs)
        Me.grpBase.Controls.Add(Me.btnWorkFolder)
        Me.grpBase.Controls.Add(Me.txtWorkFolder)
        Me.grpBase.Controls.Add(Me.lblWorkFolder)
        Me.grpBase.Controls.Add(Me.cboWindowSize)
        Me.grpBase.Controls.Add(Me.btnCommand)
        Me.grpBase.Controls.Add(Me.txtName)
        Me.grpBase.Controls.Add(Me.lblName)
        Me.grpBase.Controls.Add(Me.lblWindowSize)
        Me.grpBase.Controls.Add(Me.txtCommand)
        Me.grpBase.Controls.Add(Me.lblCommand)
        Me.grpBase.Controls.Add(Me.txtParameter)
        Me.grpBase.Controls.Add(Me.lblParameter)
        Me.grpBase.Location = New System.Drawing.Point(12, 12)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.Size = New System.Drawing.Size(511, 182)
        Me.grpBase.TabIndex = 0
        Me.grpBase.TabStop = False
        Me.grpBase.Text = "基本設定"
        '
        'btnTestRun
        '
        Me.btnTestRun.Location = New System.Drawing.Point(410, 139)
        Me.btnTestRun.Name = "btnTestRun"
        Me.btnTestRun.Size = New System.Drawing.Size(83, 30)
        Me.btnTestRun.TabIndex = 14
        Me.btnTestRun.Text = "起動テスト(&T)"
        Me.btnTestRun.UseVisualStyleBackColor = True
        '
        'lblRunAs
        '
        Me.lblRunAs.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblRunAs.Location = New System.Drawing.Point(20, 153)
        Me.lblRunAs.Name = "lblRunAs"
        Me.lblRunAs.Size = New System.Drawing.Size(118, 19)
        Me.lblRunAs.TabIndex = 12
        Me.lblRunAs.Text = "管理者として実行："
        Me.lblRunAs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxRunAs
        '
        Me.cbxRunAs.Location = New System.Drawing.Point(140, 153)
        Me.cbxRunAs.Name = "cbxRunAs"
        Me.cbxRunAs.Size = New System.Drawing.Size(16, 16)
        Me.cbxRunAs.TabIndex = 13
        Me.cbxRunAs.UseVisualStyleBackColor = True
        '
        'btnWorkFolder
        '
        Me.btnWorkFolder.Location = New System.Drawing.Point(428, 78)
        Me.btnWorkFolder.Name = "btnWorkFolder"
        Me.btnWorkFolder.Size = New System.Drawing.Size(65, 19)
        Me.btnWorkFolder.TabIndex = 7
        Me.btnWorkFolder.Text = "参照"
        Me.btnWorkFolder.UseVisualStyleBackColor = True
        '
        'txtWorkFolder
        '
        Me.txtWorkFolder.AllowDrop = True
        Me.txtWorkFolder.Location = New System.Drawing.Point(140, 78)
        Me.txtWorkFolder.Name = "txtWorkFolder"
        Me.txtWorkFolder.Size = New System.Drawing.Size(282, 19)
        Me.txtWorkFolder.TabIndex = 6
        '
        'lblWorkFolder
        '
        Me.lblWorkFolder.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.lblWorkFolder.Location = New System.Drawing.Point(20, 78)
        Me.lblWorkFolder.Name = "lblWorkFolder"
        Me.lblWorkFolder.Size = New System.Drawing.Size(118, 19)
        Me.lblWorkFolder.TabIndex = 5
        Me.lblWorkFolder.Text = "作業フォルダ　　："
        Me.lblWorkFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hpChm
        '
        Me.hpChm.HelpNamespace = ".\StartupOrder.chm"
        '
        'frmSubConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 470)
        Me.Controls.Add(Me.grpBase)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpTaikiKaijo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.hpChm.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubConfig"
        Me.hpChm.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "StartupOrder - Config"
        Me.grpTaikiKaijo.ResumeLayout(False)
        Me.grpTaikiKaijo.PerformLayout()
        CType(Me.nudCpuMemSecondMem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCpuMemSecond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSecondSecond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCpuMemSecondCpu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblCommand As System.Windows.Forms.Label
    Friend WithEvents txtCommand As System.Windows.Forms.TextBox
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents txtParameter As System.Windows.Forms.TextBox
    Friend WithEvents grpTaikiKaijo As System.Windows.Forms.GroupBox
    Friend WithEvents rbnCpuMemSecond As System.Windows.Forms.RadioButton
    Friend WithEvents rbnProgram As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents rbnNextButton As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSecond As System.Windows.Forms.RadioButton
    Friend WithEvents rbnNone As System.Windows.Forms.RadioButton
    Friend WithEvents lblWindowSize As System.Windows.Forms.Label
    Friend WithEvents lblCpuPercent As System.Windows.Forms.Label
    Friend WithEvents lblSecondSecond As System.Windows.Forms.Label
    Friend WithEvents lblCpuMemSecond As System.Windows.Forms.Label
    Friend WithEvents lblCpuMemKeizoku As System.Windows.Forms.Label
    Friend WithEvents cboWindowSize As System.Windows.Forms.ComboBox
    Friend WithEvents btnCommand As System.Windows.Forms.Button
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents nudCpuMemSecondCpu As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCpuMemSecond As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSecondSecond As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnWorkFolder As System.Windows.Forms.Button
    Friend WithEvents txtWorkFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblWorkFolder As System.Windows.Forms.Label
    Friend WithEvents hpChm As System.Windows.Forms.HelpProvider
    Friend WithEvents cbxCpuMemSecondMem As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCpuMemSecondCpu As System.Windows.Forms.CheckBox
    Friend WithEvents nudCpuMemSecondMem As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMemPercent As System.Windows.Forms.Label
    Friend WithEvents lblRunAs As System.Windows.Forms.Label
    Friend WithEvents cbxRunAs As System.Windows.Forms.CheckBox
    Friend WithEvents btnTestRun As System.Windows.Forms.Button

End Class
