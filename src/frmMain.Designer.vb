<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.grpTorokuList = New System.Windows.Forms.GroupBox
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabStartupOrder = New System.Windows.Forms.TabPage
        Me.dgvStartupOrder = New uscDataGridView
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCommand = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWorkFolder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colParameter = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWindowSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTaikiKaijo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRunAs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnStartupOrderSave = New System.Windows.Forms.Button
        Me.btnStartupOrderAdd = New System.Windows.Forms.Button
        Me.btnStartupOrderMoveButtom = New System.Windows.Forms.Button
        Me.btnStartupOrderEdit = New System.Windows.Forms.Button
        Me.btnStartupOrderMoveTop = New System.Windows.Forms.Button
        Me.btnStartupOrderDelete = New System.Windows.Forms.Button
        Me.pnlCpuMem = New System.Windows.Forms.Panel
        Me.pbMemUsed = New System.Windows.Forms.ProgressBar
        Me.lblMemUsed = New System.Windows.Forms.Label
        Me.lblEndSecondSecond = New System.Windows.Forms.Label
        Me.lblMemUsedValue = New System.Windows.Forms.Label
        Me.lblEndSecond = New System.Windows.Forms.Label
        Me.lblCpuUsedPercent = New System.Windows.Forms.Label
        Me.txtEndSecond = New System.Windows.Forms.TextBox
        Me.lblMemUsedPercent = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.pbCpuUsed = New System.Windows.Forms.ProgressBar
        Me.lblCpuUsed = New System.Windows.Forms.Label
        Me.lblCpuUsedValue = New System.Windows.Forms.Label
        Me.pcCpuUsed = New System.Diagnostics.PerformanceCounter
        Me.bwCpuUsed = New System.ComponentModel.BackgroundWorker
        Me.bwRun = New System.ComponentModel.BackgroundWorker
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.tsmiCreateShortcut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelpHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelpLine = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.hpChm = New System.Windows.Forms.HelpProvider
        Me.bwMemUsed = New System.ComponentModel.BackgroundWorker
        Me.grpTorokuList.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabStartupOrder.SuspendLayout()
        CType(Me.dgvStartupOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCpuMem.SuspendLayout()
        CType(Me.pcCpuUsed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTorokuList
        '
        Me.grpTorokuList.Controls.Add(Me.tabMain)
        Me.grpTorokuList.Controls.Add(Me.pnlCpuMem)
        Me.grpTorokuList.Location = New System.Drawing.Point(8, 32)
        Me.grpTorokuList.Name = "grpTorokuList"
        Me.grpTorokuList.Size = New System.Drawing.Size(778, 406)
        Me.grpTorokuList.TabIndex = 0
        Me.grpTorokuList.TabStop = False
        Me.grpTorokuList.Text = "登録リスト"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabStartupOrder)
        Me.tabMain.ItemSize = New System.Drawing.Size(77, 18)
        Me.tabMain.Location = New System.Drawing.Point(8, 16)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(762, 326)
        Me.tabMain.TabIndex = 0
        '
        'tabStartupOrder
        '
        Me.tabStartupOrder.Controls.Add(Me.dgvStartupOrder)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderSave)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderAdd)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderMoveButtom)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderEdit)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderMoveTop)
        Me.tabStartupOrder.Controls.Add(Me.btnStartupOrderDelete)
        Me.tabStartupOrder.Location = New System.Drawing.Point(4, 22)
        Me.tabStartupOrder.Name = "tabStartupOrder"
        Me.tabStartupOrder.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStartupOrder.Size = New System.Drawing.Size(754, 300)
        Me.tabStartupOrder.TabIndex = 0
        Me.tabStartupOrder.Text = "StartupOrder"
        Me.tabStartupOrder.UseVisualStyleBackColor = True
        '
        'dgvStartupOrder
        '
        Me.dgvStartupOrder.AllowUserToAddRows = False
        Me.dgvStartupOrder.AllowUserToDeleteRows = False
        Me.dgvStartupOrder.AllowUserToResizeRows = False
        Me.dgvStartupOrder.AutoGenerateColumns = False
        Me.dgvStartupOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvStartupOrder.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colName, Me.colCommand, Me.colWorkFolder, Me.colParameter, Me.colWindowSize, Me.colTaikiKaijo, Me.colRunAs})
        Me.dgvStartupOrder.Location = New System.Drawing.Point(8, 8)
        Me.dgvStartupOrder.MultiSelect = False
        Me.dgvStartupOrder.Name = "dgvStartupOrder"
        Me.dgvStartupOrder.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvStartupOrder.RowTemplate.Height = 21
        Me.dgvStartupOrder.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStartupOrder.Size = New System.Drawing.Size(738, 256)
        Me.dgvStartupOrder.TabIndex = 0
        '
        'colCheck
        '
        Me.colCheck.Frozen = True
        Me.colCheck.HeaderText = "有効"
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 40
        '
        'colName
        '
        Me.colName.Frozen = True
        Me.colName.HeaderText = "名前"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colName.Width = 120
        '
        'colCommand
        '
        Me.colCommand.HeaderText = "コマンド"
        Me.colCommand.Name = "colCommand"
        Me.colCommand.ReadOnly = True
        Me.colCommand.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCommand.Width = 110
        '
        'colWorkFolder
        '
        Me.colWorkFolder.HeaderText = "作業フォルダ"
        Me.colWorkFolder.Name = "colWorkFolder"
        Me.colWorkFolder.ReadOnly = True
        Me.colWorkFolder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colParameter
        '
        Me.colParameter.HeaderText = "パラメータ"
        Me.colParameter.Name = "colParameter"
        Me.colParameter.ReadOnly = True
        Me.colParameter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colParameter.Width = 80
        '
        'colWindowSize
        '
        Me.colWindowSize.HeaderText = "実行時の大きさ"
        Me.colWindowSize.Name = "colWindowSize"
        Me.colWindowSize.ReadOnly = True
        Me.colWindowSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWindowSize.Width = 90
        '
        'colTaikiKaijo
        '
        Me.colTaikiKaijo.HeaderText = "待機解除設定"
        Me.colTaikiKaijo.Name = "colTaikiKaijo"
        Me.colTaikiKaijo.ReadOnly = True
        Me.colTaikiKaijo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTaikiKaijo.Width = 137
        '
        'colRunAs
        '
        Me.colRunAs.HeaderText = "管理者として実行"
        Me.colRunAs.Name = "colRunAs"
        Me.colRunAs.ReadOnly = True
        Me.colRunAs.Visible = False
        '
        'btnStartupOrderSave
        '
        Me.btnStartupOrderSave.Location = New System.Drawing.Point(666, 270)
        Me.btnStartupOrderSave.Name = "btnStartupOrderSave"
        Me.btnStartupOrderSave.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderSave.TabIndex = 6
        Me.btnStartupOrderSave.Text = "保存(&S)"
        Me.btnStartupOrderSave.UseVisualStyleBackColor = True
        '
        'btnStartupOrderAdd
        '
        Me.btnStartupOrderAdd.Location = New System.Drawing.Point(402, 270)
        Me.btnStartupOrderAdd.Name = "btnStartupOrderAdd"
        Me.btnStartupOrderAdd.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderAdd.TabIndex = 3
        Me.btnStartupOrderAdd.Text = "追加(&A)"
        Me.btnStartupOrderAdd.UseVisualStyleBackColor = True
        '
        'btnStartupOrderMoveButtom
        '
        Me.btnStartupOrderMoveButtom.Location = New System.Drawing.Point(96, 270)
        Me.btnStartupOrderMoveButtom.Name = "btnStartupOrderMoveButtom"
        Me.btnStartupOrderMoveButtom.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderMoveButtom.TabIndex = 2
        Me.btnStartupOrderMoveButtom.Text = "下へ(&B)"
        Me.btnStartupOrderMoveButtom.UseVisualStyleBackColor = True
        '
        'btnStartupOrderEdit
        '
        Me.btnStartupOrderEdit.Location = New System.Drawing.Point(490, 270)
        Me.btnStartupOrderEdit.Name = "btnStartupOrderEdit"
        Me.btnStartupOrderEdit.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderEdit.TabIndex = 4
        Me.btnStartupOrderEdit.Text = "編集(&E)"
        Me.btnStartupOrderEdit.UseVisualStyleBackColor = True
        '
        'btnStartupOrderMoveTop
        '
        Me.btnStartupOrderMoveTop.Location = New System.Drawing.Point(8, 270)
        Me.btnStartupOrderMoveTop.Name = "btnStartupOrderMoveTop"
        Me.btnStartupOrderMoveTop.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderMoveTop.TabIndex = 1
        Me.btnStartupOrderMoveTop.Text = "上へ(&T)"
        Me.btnStartupOrderMoveTop.UseVisualStyleBackColor = True
        '
        'btnStartupOrderDelete
        '
        Me.btnStartupOrderDelete.Location = New System.Drawing.Point(578, 270)
        Me.btnStartupOrderDelete.Name = "btnStartupOrderDelete"
        Me.btnStartupOrderDelete.Size = New System.Drawing.Size(80, 24)
        Me.btnStartupOrderDelete.TabIndex = 5
        Me.btnStartupOrderDelete.Text = "削除(&D)"
        Me.btnStartupOrderDelete.UseVisualStyleBackColor = True
        '
        'pnlCpuMem
        '
        Me.pnlCpuMem.Controls.Add(Me.pbMemUsed)
        Me.pnlCpuMem.Controls.Add(Me.lblMemUsed)
        Me.pnlCpuMem.Controls.Add(Me.lblEndSecondSecond)
        Me.pnlCpuMem.Controls.Add(Me.lblMemUsedValue)
        Me.pnlCpuMem.Controls.Add(Me.lblEndSecond)
        Me.pnlCpuMem.Controls.Add(Me.lblCpuUsedPercent)
        Me.pnlCpuMem.Controls.Add(Me.txtEndSecond)
        Me.pnlCpuMem.Controls.Add(Me.lblMemUsedPercent)
        Me.pnlCpuMem.Controls.Add(Me.btnNext)
        Me.pnlCpuMem.Controls.Add(Me.pbCpuUsed)
        Me.pnlCpuMem.Controls.Add(Me.lblCpuUsed)
        Me.pnlCpuMem.Controls.Add(Me.lblCpuUsedValue)
        Me.pnlCpuMem.Location = New System.Drawing.Point(8, 350)
        Me.pnlCpuMem.Name = "pnlCpuMem"
        Me.pnlCpuMem.Size = New System.Drawing.Size(762, 48)
        Me.pnlCpuMem.TabIndex = 1
        '
        'pbMemUsed
        '
        Me.pbMemUsed.Location = New System.Drawing.Point(152, 28)
        Me.pbMemUsed.Name = "pbMemUsed"
        Me.pbMemUsed.Size = New System.Drawing.Size(300, 12)
        Me.pbMemUsed.TabIndex = 7
        '
        'lblMemUsed
        '
        Me.lblMemUsed.Location = New System.Drawing.Point(8, 28)
        Me.lblMemUsed.Name = "lblMemUsed"
        Me.lblMemUsed.Size = New System.Drawing.Size(80, 12)
        Me.lblMemUsed.TabIndex = 4
        Me.lblMemUsed.Text = "メモリ使用率　："
        '
        'lblEndSecondSecond
        '
        Me.lblEndSecondSecond.Location = New System.Drawing.Point(640, 8)
        Me.lblEndSecondSecond.Name = "lblEndSecondSecond"
        Me.lblEndSecondSecond.Size = New System.Drawing.Size(16, 32)
        Me.lblEndSecondSecond.TabIndex = 10
        Me.lblEndSecondSecond.Text = "秒"
        Me.lblEndSecondSecond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMemUsedValue
        '
        Me.lblMemUsedValue.Location = New System.Drawing.Point(96, 28)
        Me.lblMemUsedValue.Name = "lblMemUsedValue"
        Me.lblMemUsedValue.Size = New System.Drawing.Size(24, 12)
        Me.lblMemUsedValue.TabIndex = 5
        Me.lblMemUsedValue.Text = "100"
        Me.lblMemUsedValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEndSecond
        '
        Me.lblEndSecond.Location = New System.Drawing.Point(460, 8)
        Me.lblEndSecond.Name = "lblEndSecond"
        Me.lblEndSecond.Size = New System.Drawing.Size(132, 32)
        Me.lblEndSecond.TabIndex = 8
        Me.lblEndSecond.Text = "次へまでのカウントダウン　："
        Me.lblEndSecond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCpuUsedPercent
        '
        Me.lblCpuUsedPercent.Location = New System.Drawing.Point(128, 8)
        Me.lblCpuUsedPercent.Name = "lblCpuUsedPercent"
        Me.lblCpuUsedPercent.Size = New System.Drawing.Size(16, 12)
        Me.lblCpuUsedPercent.TabIndex = 2
        Me.lblCpuUsedPercent.Text = "%"
        '
        'txtEndSecond
        '
        Me.txtEndSecond.Location = New System.Drawing.Point(600, 15)
        Me.txtEndSecond.Name = "txtEndSecond"
        Me.txtEndSecond.ReadOnly = True
        Me.txtEndSecond.Size = New System.Drawing.Size(32, 19)
        Me.txtEndSecond.TabIndex = 9
        Me.txtEndSecond.Text = "0"
        Me.txtEndSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMemUsedPercent
        '
        Me.lblMemUsedPercent.Location = New System.Drawing.Point(128, 28)
        Me.lblMemUsedPercent.Name = "lblMemUsedPercent"
        Me.lblMemUsedPercent.Size = New System.Drawing.Size(16, 12)
        Me.lblMemUsedPercent.TabIndex = 6
        Me.lblMemUsedPercent.Text = "%"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(670, 12)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 24)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = "次へ(&N)"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'pbCpuUsed
        '
        Me.pbCpuUsed.Location = New System.Drawing.Point(152, 8)
        Me.pbCpuUsed.Name = "pbCpuUsed"
        Me.pbCpuUsed.Size = New System.Drawing.Size(300, 12)
        Me.pbCpuUsed.TabIndex = 3
        '
        'lblCpuUsed
        '
        Me.lblCpuUsed.Location = New System.Drawing.Point(8, 8)
        Me.lblCpuUsed.Name = "lblCpuUsed"
        Me.lblCpuUsed.Size = New System.Drawing.Size(80, 12)
        Me.lblCpuUsed.TabIndex = 0
        Me.lblCpuUsed.Text = "CPU使用率　："
        '
        'lblCpuUsedValue
        '
        Me.lblCpuUsedValue.Location = New System.Drawing.Point(96, 8)
        Me.lblCpuUsedValue.Name = "lblCpuUsedValue"
        Me.lblCpuUsedValue.Size = New System.Drawing.Size(24, 12)
        Me.lblCpuUsedValue.TabIndex = 1
        Me.lblCpuUsedValue.Text = "100"
        Me.lblCpuUsedValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pcCpuUsed
        '
        Me.pcCpuUsed.CategoryName = "Processor"
        Me.pcCpuUsed.CounterName = "% Processor Time"
        Me.pcCpuUsed.InstanceName = "_Total"
        '
        'bwCpuUsed
        '
        Me.bwCpuUsed.WorkerReportsProgress = True
        '
        'bwRun
        '
        Me.bwRun.WorkerReportsProgress = True
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCreateShortcut, Me.tsmiHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(794, 24)
        Me.mnuMain.TabIndex = 1
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmiCreateShortcut
        '
        Me.tsmiCreateShortcut.Name = "tsmiCreateShortcut"
        Me.tsmiCreateShortcut.Size = New System.Drawing.Size(99, 20)
        Me.tsmiCreateShortcut.Text = "ショートカット登録"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelpHelp, Me.tsmiHelpLine, Me.tsmiHelpAbout})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(62, 20)
        Me.tsmiHelp.Text = "ヘルプ(&H)"
        '
        'tsmiHelpHelp
        '
        Me.tsmiHelpHelp.Name = "tsmiHelpHelp"
        Me.tsmiHelpHelp.Size = New System.Drawing.Size(180, 22)
        Me.tsmiHelpHelp.Text = "ヘルプ(&H)"
        '
        'tsmiHelpLine
        '
        Me.tsmiHelpLine.Name = "tsmiHelpLine"
        Me.tsmiHelpLine.Size = New System.Drawing.Size(177, 6)
        '
        'tsmiHelpAbout
        '
        Me.tsmiHelpAbout.Name = "tsmiHelpAbout"
        Me.tsmiHelpAbout.Size = New System.Drawing.Size(180, 22)
        Me.tsmiHelpAbout.Text = "バージョン情報(&A)"
        '
        'hpChm
        '
        Me.hpChm.HelpNamespace = ".\StartupOrder.chm"
        '
        'bwMemUsed
        '
        Me.bwMemUsed.WorkerReportsProgress = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 445)
        Me.Controls.Add(Me.grpTorokuList)
        Me.Controls.Add(Me.mnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.hpChm.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.hpChm.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StartupOrder"
        Me.grpTorokuList.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabStartupOrder.ResumeLayout(False)
        CType(Me.dgvStartupOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCpuMem.ResumeLayout(False)
        Me.pnlCpuMem.PerformLayout()
        CType(Me.pcCpuUsed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpTorokuList As System.Windows.Forms.GroupBox
    Friend WithEvents btnStartupOrderDelete As System.Windows.Forms.Button
    Friend WithEvents btnStartupOrderEdit As System.Windows.Forms.Button
    Friend WithEvents btnStartupOrderAdd As System.Windows.Forms.Button
    Friend WithEvents pbCpuUsed As System.Windows.Forms.ProgressBar
    Friend WithEvents pcCpuUsed As System.Diagnostics.PerformanceCounter
    Friend WithEvents bwCpuUsed As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblCpuUsed As System.Windows.Forms.Label
    Friend WithEvents lblCpuUsedValue As System.Windows.Forms.Label
    Friend WithEvents dgvStartupOrder As StartupOrder.uscDataGridView
    Friend WithEvents btnStartupOrderSave As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents bwRun As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnStartupOrderMoveButtom As System.Windows.Forms.Button
    Friend WithEvents btnStartupOrderMoveTop As System.Windows.Forms.Button
    Friend WithEvents txtEndSecond As System.Windows.Forms.TextBox
    Friend WithEvents lblEndSecondSecond As System.Windows.Forms.Label
    Friend WithEvents lblCpuUsedPercent As System.Windows.Forms.Label
    Friend WithEvents lblEndSecond As System.Windows.Forms.Label
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelpLine As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hpChm As System.Windows.Forms.HelpProvider
    Friend WithEvents tsmiCreateShortcut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabStartupOrder As System.Windows.Forms.TabPage
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWorkFolder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colParameter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWindowSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTaikiKaijo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRunAs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlCpuMem As System.Windows.Forms.Panel
    Friend WithEvents pbMemUsed As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMemUsed As System.Windows.Forms.Label
    Friend WithEvents lblMemUsedValue As System.Windows.Forms.Label
    Friend WithEvents lblMemUsedPercent As System.Windows.Forms.Label
    Friend WithEvents bwMemUsed As System.ComponentModel.BackgroundWorker

End Class
