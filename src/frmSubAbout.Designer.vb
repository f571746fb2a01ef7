<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubAbout
	Inherits System.Windows.Forms.Form
	#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form オーバーライドは初期化コードをクリーニングします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubAbout))
        Me.lblVersion = New System.Windows.Forms.Label
        Me.grpAbout = New System.Windows.Forms.GroupBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblKomento = New System.Windows.Forms.Label
        Me.btnHomePage = New System.Windows.Forms.Button
        Me.btnMail = New System.Windows.Forms.Button
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.hpChm = New System.Windows.Forms.HelpProvider
        Me.grpAbout.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(6, 24)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(256, 16)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "StartupOrder Version "
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpAbout
        '
        Me.grpAbout.Controls.Add(Me.picIcon)
        Me.grpAbout.Controls.Add(Me.btnClose)
        Me.grpAbout.Controls.Add(Me.lblKomento)
        Me.grpAbout.Controls.Add(Me.btnHomePage)
        Me.grpAbout.Controls.Add(Me.btnMail)
        Me.grpAbout.Controls.Add(Me.lblCopyright)
        Me.grpAbout.Controls.Add(Me.lblVersion)
        Me.grpAbout.Location = New System.Drawing.Point(12, 12)
        Me.grpAbout.Name = "grpAbout"
        Me.grpAbout.Size = New System.Drawing.Size(268, 219)
        Me.grpAbout.TabIndex = 0
        Me.grpAbout.TabStop = False
        '
        'picIcon
        '
        Me.picIcon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picIcon.Image = CType(resources.GetObject("picIcon.Image"), System.Drawing.Image)
        Me.picIcon.Location = New System.Drawing.Point(16, 16)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(36, 36)
        Me.picIcon.TabIndex = 7
        Me.picIcon.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(91, 172)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(83, 30)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblKomento
        '
        Me.lblKomento.Location = New System.Drawing.Point(6, 140)
        Me.lblKomento.Name = "lblKomento"
        Me.lblKomento.Size = New System.Drawing.Size(256, 16)
        Me.lblKomento.TabIndex = 5
        Me.lblKomento.Text = "このソフトは、フリーソフトです"
        Me.lblKomento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHomePage
        '
        Me.btnHomePage.Location = New System.Drawing.Point(7, 108)
        Me.btnHomePage.Name = "btnHomePage"
        Me.btnHomePage.Size = New System.Drawing.Size(254, 23)
        Me.btnHomePage.TabIndex = 4
        Me.btnHomePage.Text = "http://www.sample-works.example/"
        Me.btnHomePage.UseVisualStyleBackColor = True
        '
        'btnMail
        '
        Me.btnMail.Location = New System.Drawing.Point(8, 80)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(254, 23)
        Me.btnMail.TabIndex = 3
        Me.btnMail.Text = "support@sample-works.example"
        Me.btnMail.UseVisualStyleBackColor = True
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(6, 56)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(256, 16)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright(C) XXXX Sample Author"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hpChm
        '
        Me.hpChm.HelpNamespace = ".\StartupOrder.chm"
        '
        'frmSubAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 245)
        Me.Controls.Add(Me.grpAbout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.hpChm.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubAbout"
        Me.hpChm.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        Me.grpAbout.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents grpAbout As System.Windows.Forms.GroupBox
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnHomePage As System.Windows.Forms.Button
    Friend WithEvents btnMail As System.Windows.Forms.Button
    Friend WithEvents lblKomento As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents hpChm As System.Windows.Forms.HelpProvider
	#End Region
End Class
