''' <summary>
''' Binds a Windows Forms window to a MainFormPresenter in both directions. Changes on the presenter
''' side arrive through OnUpdate, whose flags choose which private Update method copies presenter
''' state into the controls: the version list and launch settings, the language list, the selected
''' page, or the localized captions. User actions go the other way, through event handlers that
''' write a control's new value into a presenter property or call a presenter method such as Run or
''' Close. Every handler except the DrawItem one returns at once while IsSuspend is set. The version
''' combo box is drawn item by item, with a compatibility icon from the presenter before each name.
''' </summary>
Public Class MainFormView
    Inherits ViewBase

#Region "定数"
    ''' <summary>アイコンサイズ</summary>
    Private Const ICON_SIZE As Integer = 18
    ''' <summary>アイコンとテキストの間の余白</summary>
    Private Const ICON_MARGIN As Integer = 2
#End Region


    ''' <summary>
    ''' Gives access to the presenter held in m_presenter; every Update method and handler below
    ''' reads and writes state only through it.
    ''' </summary>
    Public ReadOnly Property Presenter() As MainFormPresenter
        Get
            Return Me.m_presenter
        End Get
    End Property


    ''' <summary>
    ''' The type argument is a bit mask of UPDATE_TYPE values, so one call can refresh several areas.
    ''' For example, MAIN Or TOOL refreshes the main view and the tool view. Other bits are ignored.
    ''' </summary>
    Public Overrides Sub OnUpdate(ByVal sender As Object, ByVal type As Integer)
        ' Each check is independent, so the areas refresh in this fixed order whichever bits are
        ' set, and a type of 0 refreshes nothing.
        If (MainFormPresenter.UPDATE_TYPE.MAIN And type) <> 0 Then
            Me.UpdateMainView()
        End If
        If (MainFormPresenter.UPDATE_TYPE.SETTING And type) <> 0 Then
            Me.UpdateSettingView()
        End If
        If (MainFormPresenter.UPDATE_TYPE.TOOL And type) <> 0 Then
            Me.UpdateToolView()
        End If
        If (MainFormPresenter.UPDATE_TYPE.LABEL And type) <> 0 Then
            Me.UpdateLabel()
        End If
    End Sub

    Private Sub UpdateMainView()
        ' The list is assigned before SelectedItem so the selection is matched against the new
        ' items rather than the old ones.
        Me.cmbVersion.DataSource = Me.Presenter.InstalledVersions
        Me.cmbVersion.SelectedItem = Me.Presenter.SelectedVersion
        Me.chkSelectFile.Checked = Me.Presenter.IsFileSelect
        ' The group is enabled exactly when the check box is ticked, so both follow the single
        ' IsFileSelect flag.
        Me.grpFileSelect.Enabled = Me.Presenter.IsFileSelect
        'パスは末尾が見えて欲しいため
        Me.txtFilePath.Text = Me.Presenter.SettingPath
        ' Putting the caret at the end of the text scrolls a long path so its last characters are
        ' in view.
        Me.txtFilePath.SelectionStart = Me.txtFilePath.TextLength
        Me.txtVersion.Text = Me.Presenter.SettingVersion
        Me.txtTitle.Text = Me.Presenter.SettingTitle
        Me.txtDescription.Text = Me.Presenter.SettingDescription
        ' Only FILE takes this branch; any other SelectedSettingType, not just PROJECT, selects
        ' the project option and makes title and description editable.
        If Me.Presenter.SelectedSettingType = MainFormPresenter.FILETYPE.FILE Then
            Me.rdoFile.Checked = True
            Me.txtTitle.Enabled = False
            Me.txtDescription.Enabled = False
            ' Colors are set in both branches, so each mode ends with a fixed background whichever
            ' mode was shown before.
            Me.txtTitle.BackColor = System.Drawing.SystemColors.Control
            Me.txtDescription.BackColor = System.Drawing.SystemColors.Control
        Else
            Me.rdoProject.Checked = True
            Me.txtTitle.Enabled = True
            Me.txtDescription.Enabled = True
            Me.txtTitle.BackColor = System.Drawing.Color.White
            Me.txtDescription.BackColor = System.Drawing.Color.White
        End If
    End Sub

    Private Sub UpdateSettingView()
        Me.cmbLanguage.DataSource = Me.Presenter.SupportedLanguages
        Me.cmbLanguage.SelectedItem = Me.Presenter.Language
    End Sub

    Private Sub UpdateToolView()
        ' Simulator, remote and compare share pageExecute and differ only in the checked toolbar
        ' button; a page value matching none of the four leaves the tab and buttons unchanged.
        If Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.SIM Then
            Me.tabDisplayArea.SelectedTab = Me.pageExecute
            Me.rdoSimulator.Checked = True
        ElseIf Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.REMOTE Then
            Me.tabDisplayArea.SelectedTab = Me.pageExecute
            Me.rdoRemote.Checked = True
        ElseIf Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.COMPARE Then
            Me.tabDisplayArea.SelectedTab = Me.pageExecute
            Me.rdoCompare.Checked = True
        ElseIf Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.SETTING Then
            Me.tabDisplayArea.SelectedTab = Me.pageSetting
            Me.rdoSetting.Checked = True
        End If
    End Sub

    Private Sub UpdateLabel()
        ' Every caption is looked up in the "Form" section of MessageManager by a key that mostly
        ' matches the control name; rdoFile reads the key "rdoData".
        Me.Text = MessageManager.GetText("Form", "Title")
        'フォーム
        Me.btnClose.Text = MessageManager.GetText("Form", "btnClose")
        'ツールバー
        Me.rdoSimulator.Text = MessageManager.GetText("Form", "rdoSimulator")
        Me.rdoRemote.Text = MessageManager.GetText("Form", "rdoRemote")
        Me.rdoCompare.Text = MessageManager.GetText("Form", "rdoCompare")
        Me.rdoSetting.Text = MessageManager.GetText("Form", "rdoSetting")
        'ページ1:起動
        Me.chkSelectFile.Text = MessageManager.GetText("Form", "chkSelectFile")
        Me.rdoFile.Text = MessageManager.GetText("Form", "rdoData")
        Me.rdoProject.Text = MessageManager.GetText("Form", "rdoProject")
        Me.lblTitle.Text = MessageManager.GetText("Form", "lblTitle")
        Me.lblFileDescription.Text = MessageManager.GetText("Form", "lblFileDescription")
        Me.lblFileVersion.Text = MessageManager.GetText("Form", "lblFileVersion")
        Me.btnFileSelect.Text = MessageManager.GetText("Form", "btnFileSelect")
        Me.lblFilePath.Text = MessageManager.GetText("Form", "lblFilePath")
        Me.btnRun.Text = MessageManager.GetText("Form", "btnRun")
        Me.lblVersion.Text = MessageManager.GetText("Form", "lblVersion")
        'ページ2:設定
        Me.lblLang.Text = MessageManager.GetText("Form", "lblLang")
        'グループ
        Me.grpFileInfo.Text = MessageManager.GetText("Form", "grpFileInfo")
    End Sub

    Private Sub rdoSimulator_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoSimulator.CheckedChanged
        If Me.IsSuspend Then Return
        ' CheckedChanged fires for the button losing its check as well as the one gaining it, so
        ' only the newly checked button sets SelectedPage, once per switch.
        If CType(sender, RadioButton).Checked Then
            Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.SIM
        End If
    End Sub

    Private Sub rdoRemote_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoRemote.CheckedChanged
        If Me.IsSuspend Then Return
        If CType(sender, RadioButton).Checked Then
            Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.REMOTE
        End If
    End Sub

    Private Sub rdoCompare_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoCompare.CheckedChanged
        If Me.IsSuspend Then Return
        If CType(sender, RadioButton).Checked Then
            Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.COMPARE
        End If
    End Sub

    Private Sub rdoSetting_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoSetting.CheckedChanged
        If Me.IsSuspend Then Return
        If CType(sender, RadioButton).Checked Then
            Me.Presenter.SelectedPage = MainFormPresenter.TABPAGE.SETTING
        End If
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        If Me.IsSuspend Then Return
        ' CType gives Nothing when no item is selected, so Language is then set to Nothing.
        Me.Presenter.Language = CType(Me.cmbLanguage.SelectedItem, String)
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        If Me.IsSuspend Then Return
        Me.Presenter.Close()
    End Sub

    Private Sub cmbVersion_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbVersion.SelectedIndexChanged
        If Me.IsSuspend Then Return
        ' As with the language list, Nothing reaches SelectedVersion when the combo box has no
        ' selection.
        Me.Presenter.SelectedVersion = CType(Me.cmbVersion.SelectedItem, SimInfo)
    End Sub

    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        If Me.IsSuspend Then Return
        Me.Presenter.Run()
    End Sub

    Private Sub btnFileSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnFileSelect.Click
        If Me.IsSuspend Then Return
        Me.Presenter.GetVersionFromSetting()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and each switch raises it twice, once for the button
    ''' losing its check and once for the one gaining it; reading rdoFile instead of sender gives
    ''' the same setting type both times.
    ''' </summary>
    Private Sub rdoProject_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoProject.CheckedChanged, rdoFile.CheckedChanged
        If Me.IsSuspend Then Return
        If Me.rdoFile.Checked Then
            Me.Presenter.SelectedSettingType = MainFormPresenter.FILETYPE.FILE
        Else
            Me.Presenter.SelectedSettingType = MainFormPresenter.FILETYPE.PROJECT
        End If
    End Sub

    Private Sub chkSelectFile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSelectFile.CheckedChanged
        If Me.IsSuspend Then Return
        ' Only IsFileSelect is written here; enabling grpFileSelect happens in UpdateMainView,
        ' from the presenter value.
        Me.Presenter.IsFileSelect = Me.chkSelectFile.Checked
    End Sub

    Private Sub cmbVersion_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbVersion.DrawItem
        '背景を描画する
        e.DrawBackground()
        ' The cast always succeeds, since this handler is attached to cmbVersion alone.
        Dim cb As ComboBox = DirectCast(sender, ComboBox)

        'ComboBoxにアイコンを表示
        Dim pt As Point = e.Bounds.Location

        ' Index is -1 when there is no item to draw, such as with an empty list; then only the
        ' background and the focus rectangle are drawn.
        If e.Index >= 0 Then
            'Iconを描画する
            Dim img As Image = Me.Presenter.GetCompatibilityIcon(CType(cb.Items(e.Index), SimInfo))
            ' With no icon the space is left blank and the text still starts at the same offset,
            ' so the names line up in a column.
            If img IsNot Nothing Then
                e.Graphics.DrawImage(img, pt.X, pt.Y, ICON_SIZE, ICON_SIZE)
            End If
            '文字を描画する
            'フォントと描画先とブラシと描画位置を指定して文字列を描画
            Using sb As SolidBrush = New SolidBrush(e.ForeColor)
                ' Text begins ICON_SIZE plus ICON_MARGIN to the right of the item's left edge: for
                ' an item at X = 0 the icon covers 0 to 18 and the text starts at 20, level with
                ' the item's top edge.
                e.Graphics.DrawString(cb.Items(e.Index).ToString(), _
                    cb.Font, sb, pt.X + ICON_SIZE + ICON_MARGIN, pt.Y)
            End Using
        End If

        'フォーカスのある項目の場合はフォーカスを表す四角を描く
        e.DrawFocusRectangle()
    End Sub

End Class
