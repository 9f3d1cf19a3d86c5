<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFormView
    Inherits ViewBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFormView))
        Me.pageExecute = New System.Windows.Forms.TabPage()
        Me.chkSelectFile = New System.Windows.Forms.CheckBox()
        Me.grpFileSelect = New System.Windows.Forms.GroupBox()
        Me.rdoFile = New System.Windows.Forms.RadioButton()
        Me.rdoProject = New System.Windows.Forms.RadioButton()
        Me.btnFileSelect = New System.Windows.Forms.Button()
        Me.grpFileInfo = New System.Windows.Forms.GroupBox()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblFileVersion = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.lblFileDescription = New System.Windows.Forms.Label()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.cmbVersion = New System.Windows.Forms.ComboBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.pnlToolArea = New System.Windows.Forms.Panel()
        Me.pnlClose = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.flpToolButton = New System.Windows.Forms.FlowLayoutPanel()
        Me.rdoSimulator = New System.Windows.Forms.RadioButton()
        Me.rdoRemote = New System.Windows.Forms.RadioButton()
        Me.rdoSetting = New System.Windows.Forms.RadioButton()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.pageSetting = New System.Windows.Forms.TabPage()
        Me.lblLang = New System.Windows.Forms.Label()
        Me.tabDisplayArea = New System.Windows.Forms.TabControl()
        Me.rdoCompare = New System.Windows.Forms.RadioButton()
        Me.pageExecute.SuspendLayout()
        Me.grpFileSelect.SuspendLayout()
        Me.grpFileInfo.SuspendLayout()
        Me.pnlToolArea.SuspendLayout()
        Me.pnlClose.SuspendLayout()
        Me.flpToolButton.SuspendLayout()
        Me.pageSetting.SuspendLayout()
        Me.tabDisplayArea.SuspendLayout()
        Me.SuspendLayout()
        '
        'pageExecute
        '
        Me.pageExecute.BackColor = System.Drawing.SystemColors.Control
        Me.pageExecute.Controls.Add(Me.chkSelectFile)
        Me.pageExecute.Controls.Add(Me.grpFileSelect)
        Me.pageExecute.Controls.Add(Me.btnRun)
        Me.pageExecute.Controls.Add(Me.cmbVersion)
        Me.pageExecute.Controls.Add(Me.lblVersion)
        Me.pageExecute.Location = New System.Drawing.Point(4, 24)
        Me.pageExecute.Name = "pageExecute"
        Me.pageExecute.Padding = New System.Windows.Forms.Padding(3)
        Me.pageExecute.Size = New System.Drawing.Size(481, 418)
        Me.pageExecute.TabIndex = 0
        '
        'chkSelectFile
        '
        Me.chkSelectFile.AutoSize = True
        Me.chkSelectFile.Location = New System.Drawing.Point(17, 54)
        Me.chkSelectFile.Name = "chkSelectFile"
        Me.chkSelectFile.Size = New System.Drawing.Size(175, 19)
        Me.chkSelectFile.TabIndex = 5
        Me.chkSelectFile.Text = "ファイルからバージョンを選択する"
        Me.chkSelectFile.UseVisualStyleBackColor = True
        '
        'grpFileSelect
        '
        Me.grpFileSelect.Controls.Add(Me.rdoFile)
        Me.grpFileSelect.Controls.Add(Me.rdoProject)
        Me.grpFileSelect.Controls.Add(Me.btnFileSelect)
        Me.grpFileSelect.Controls.Add(Me.grpFileInfo)
        Me.grpFileSelect.Location = New System.Drawing.Point(8, 56)
        Me.grpFileSelect.Name = "grpFileSelect"
        Me.grpFileSelect.Size = New System.Drawing.Size(456, 304)
        Me.grpFileSelect.TabIndex = 4
        Me.grpFileSelect.TabStop = False
        '
        'rdoFile
        '
        Me.rdoFile.AutoSize = True
        Me.rdoFile.Location = New System.Drawing.Point(16, 48)
        Me.rdoFile.Name = "rdoFile"
        Me.rdoFile.Size = New System.Drawing.Size(325, 19)
        Me.rdoFile.TabIndex = 16
        Me.rdoFile.TabStop = True
        Me.rdoFile.Text = "システム設定+シーングループ0、シーングループ、シーン、ユニット"
        Me.rdoFile.UseVisualStyleBackColor = True
        '
        'rdoProject
        '
        Me.rdoProject.AutoSize = True
        Me.rdoProject.Checked = True
        Me.rdoProject.Location = New System.Drawing.Point(16, 24)
        Me.rdoProject.Name = "rdoProject"
        Me.rdoProject.Size = New System.Drawing.Size(157, 19)
        Me.rdoProject.TabIndex = 16
        Me.rdoProject.TabStop = True
        Me.rdoProject.Text = "センサコントローラプロジェクト"
        Me.rdoProject.UseVisualStyleBackColor = True
        '
        'btnFileSelect
        '
        Me.btnFileSelect.Location = New System.Drawing.Point(368, 72)
        Me.btnFileSelect.Name = "btnFileSelect"
        Me.btnFileSelect.Size = New System.Drawing.Size(80, 40)
        Me.btnFileSelect.TabIndex = 11
        Me.btnFileSelect.Text = "開く"
        Me.btnFileSelect.UseVisualStyleBackColor = True
        '
        'grpFileInfo
        '
        Me.grpFileInfo.Controls.Add(Me.lblFilePath)
        Me.grpFileInfo.Controls.Add(Me.txtFilePath)
        Me.grpFileInfo.Controls.Add(Me.txtDescription)
        Me.grpFileInfo.Controls.Add(Me.lblTitle)
        Me.grpFileInfo.Controls.Add(Me.lblFileVersion)
        Me.grpFileInfo.Controls.Add(Me.txtTitle)
        Me.grpFileInfo.Controls.Add(Me.txtVersion)
        Me.grpFileInfo.Controls.Add(Me.lblFileDescription)
        Me.grpFileInfo.Location = New System.Drawing.Point(40, 112)
        Me.grpFileInfo.Name = "grpFileInfo"
        Me.grpFileInfo.Size = New System.Drawing.Size(408, 184)
        Me.grpFileInfo.TabIndex = 17
        Me.grpFileInfo.TabStop = False
        Me.grpFileInfo.Text = "選択ファイル"
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.Location = New System.Drawing.Point(16, 24)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(26, 15)
        Me.lblFilePath.TabIndex = 10
        Me.lblFilePath.Text = "パス"
        '
        'txtFilePath
        '
        Me.txtFilePath.BackColor = System.Drawing.Color.White
        Me.txtFilePath.Location = New System.Drawing.Point(96, 24)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(307, 23)
        Me.txtFilePath.TabIndex = 9
        Me.txtFilePath.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.White
        Me.txtDescription.Location = New System.Drawing.Point(96, 96)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(307, 80)
        Me.txtDescription.TabIndex = 12
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(16, 72)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(42, 15)
        Me.lblTitle.TabIndex = 14
        Me.lblTitle.Text = "タイトル"
        '
        'lblFileVersion
        '
        Me.lblFileVersion.AutoSize = True
        Me.lblFileVersion.Location = New System.Drawing.Point(16, 48)
        Me.lblFileVersion.Name = "lblFileVersion"
        Me.lblFileVersion.Size = New System.Drawing.Size(52, 15)
        Me.lblFileVersion.TabIndex = 14
        Me.lblFileVersion.Text = "バージョン"
        '
        'txtTitle
        '
        Me.txtTitle.BackColor = System.Drawing.Color.White
        Me.txtTitle.Location = New System.Drawing.Point(96, 72)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(307, 23)
        Me.txtTitle.TabIndex = 13
        '
        'txtVersion
        '
        Me.txtVersion.BackColor = System.Drawing.Color.White
        Me.txtVersion.Location = New System.Drawing.Point(96, 48)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(307, 23)
        Me.txtVersion.TabIndex = 13
        '
        'lblFileDescription
        '
        Me.lblFileDescription.AutoSize = True
        Me.lblFileDescription.Location = New System.Drawing.Point(16, 96)
        Me.lblFileDescription.Name = "lblFileDescription"
        Me.lblFileDescription.Size = New System.Drawing.Size(31, 15)
        Me.lblFileDescription.TabIndex = 15
        Me.lblFileDescription.Text = "説明"
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(384, 368)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(80, 40)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "起動"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'cmbVersion
        '
        Me.cmbVersion.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVersion.FormattingEnabled = True
        Me.cmbVersion.Location = New System.Drawing.Point(88, 16)
        Me.cmbVersion.Name = "cmbVersion"
        Me.cmbVersion.Size = New System.Drawing.Size(376, 24)
        Me.cmbVersion.TabIndex = 2
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(16, 16)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(52, 15)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "バージョン"
        '
        'pnlToolArea
        '
        Me.pnlToolArea.Controls.Add(Me.pnlClose)
        Me.pnlToolArea.Controls.Add(Me.flpToolButton)
        Me.pnlToolArea.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlToolArea.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolArea.Name = "pnlToolArea"
        Me.pnlToolArea.Size = New System.Drawing.Size(144, 416)
        Me.pnlToolArea.TabIndex = 3
        '
        'pnlClose
        '
        Me.pnlClose.Controls.Add(Me.btnClose)
        Me.pnlClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlClose.Location = New System.Drawing.Point(0, 360)
        Me.pnlClose.Name = "pnlClose"
        Me.pnlClose.Size = New System.Drawing.Size(144, 56)
        Me.pnlClose.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(8, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 40)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'flpToolButton
        '
        Me.flpToolButton.Controls.Add(Me.rdoSimulator)
        Me.flpToolButton.Controls.Add(Me.rdoRemote)
        Me.flpToolButton.Controls.Add(Me.rdoCompare)
        Me.flpToolButton.Controls.Add(Me.rdoSetting)
        Me.flpToolButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpToolButton.Location = New System.Drawing.Point(0, 0)
        Me.flpToolButton.Name = "flpToolButton"
        Me.flpToolButton.Padding = New System.Windows.Forms.Padding(4)
        Me.flpToolButton.Size = New System.Drawing.Size(144, 416)
        Me.flpToolButton.TabIndex = 0
        '
        'rdoSimulator
        '
        Me.rdoSimulator.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSimulator.Location = New System.Drawing.Point(7, 7)
        Me.rdoSimulator.Name = "rdoSimulator"
        Me.rdoSimulator.Size = New System.Drawing.Size(129, 40)
        Me.rdoSimulator.TabIndex = 2
        Me.rdoSimulator.TabStop = True
        Me.rdoSimulator.Text = "シミュレータ"
        Me.rdoSimulator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSimulator.UseVisualStyleBackColor = True
        '
        'rdoRemote
        '
        Me.rdoRemote.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoRemote.Location = New System.Drawing.Point(7, 53)
        Me.rdoRemote.Name = "rdoRemote"
        Me.rdoRemote.Size = New System.Drawing.Size(129, 40)
        Me.rdoRemote.TabIndex = 2
        Me.rdoRemote.TabStop = True
        Me.rdoRemote.Text = "遠隔操作ツール"
        Me.rdoRemote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoRemote.UseVisualStyleBackColor = True
        '
        'rdoSetting
        '
        Me.rdoSetting.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoSetting.Location = New System.Drawing.Point(7, 145)
        Me.rdoSetting.Name = "rdoSetting"
        Me.rdoSetting.Size = New System.Drawing.Size(129, 40)
        Me.rdoSetting.TabIndex = 2
        Me.rdoSetting.TabStop = True
        Me.rdoSetting.Text = "設定"
        Me.rdoSetting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoSetting.UseVisualStyleBackColor = True
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(32, 32)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(352, 23)
        Me.cmbLanguage.TabIndex = 10
        '
        'pageSetting
        '
        Me.pageSetting.BackColor = System.Drawing.SystemColors.Control
        Me.pageSetting.Controls.Add(Me.cmbLanguage)
        Me.pageSetting.Controls.Add(Me.lblLang)
        Me.pageSetting.Location = New System.Drawing.Point(4, 24)
        Me.pageSetting.Name = "pageSetting"
        Me.pageSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSetting.Size = New System.Drawing.Size(481, 418)
        Me.pageSetting.TabIndex = 2
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.Location = New System.Drawing.Point(8, 8)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(55, 15)
        Me.lblLang.TabIndex = 9
        Me.lblLang.Text = "表示言語"
        '
        'tabDisplayArea
        '
        Me.tabDisplayArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabDisplayArea.Controls.Add(Me.pageExecute)
        Me.tabDisplayArea.Controls.Add(Me.pageSetting)
        Me.tabDisplayArea.Location = New System.Drawing.Point(144, -24)
        Me.tabDisplayArea.Name = "tabDisplayArea"
        Me.tabDisplayArea.SelectedIndex = 0
        Me.tabDisplayArea.Size = New System.Drawing.Size(489, 446)
        Me.tabDisplayArea.TabIndex = 2
        '
        'rdoCompare
        '
        Me.rdoCompare.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCompare.Location = New System.Drawing.Point(7, 99)
        Me.rdoCompare.Name = "rdoCompare"
        Me.rdoCompare.Size = New System.Drawing.Size(129, 40)
        Me.rdoCompare.TabIndex = 3
        Me.rdoCompare.TabStop = True
        Me.rdoCompare.Text = "一括管理ツール"
        Me.rdoCompare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoCompare.UseVisualStyleBackColor = True
        '
        'MainFormView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(624, 416)
        Me.Controls.Add(Me.pnlToolArea)
        Me.Controls.Add(Me.tabDisplayArea)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "MainFormView"
        Me.Text = "MainFormView"
        Me.pageExecute.ResumeLayout(False)
        Me.pageExecute.PerformLayout()
        Me.grpFileSelect.ResumeLayout(False)
        Me.grpFileSelect.PerformLayout()
        Me.grpFileInfo.ResumeLayout(False)
        Me.grpFileInfo.PerformLayout()
        Me.pnlToolArea.ResumeLayout(False)
        Me.pnlClose.ResumeLayout(False)
        Me.flpToolButton.ResumeLayout(False)
        Me.pageSetting.ResumeLayout(False)
        Me.pageSetting.PerformLayout()
        Me.tabDisplayArea.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pageExecute As System.Windows.Forms.TabPage
    Friend WithEvents grpFileSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFile As System.Windows.Forms.RadioButton
    Friend WithEvents rdoProject As System.Windows.Forms.RadioButton
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblFileDescription As System.Windows.Forms.Label
    Friend WithEvents lblFileVersion As System.Windows.Forms.Label
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnFileSelect As System.Windows.Forms.Button
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents cmbVersion As System.Windows.Forms.ComboBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents pnlToolArea As System.Windows.Forms.Panel
    Friend WithEvents pnlClose As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents flpToolButton As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rdoSimulator As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRemote As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSetting As System.Windows.Forms.RadioButton
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents pageSetting As System.Windows.Forms.TabPage
    Friend WithEvents lblLang As System.Windows.Forms.Label
    Friend WithEvents tabDisplayArea As System.Windows.Forms.TabControl
    Friend WithEvents grpFileInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkSelectFile As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCompare As System.Windows.Forms.RadioButton
End Class
