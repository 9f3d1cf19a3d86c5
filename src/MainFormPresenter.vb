' Connects the main form to Model. It holds the UI state: the selected tab, the settings source
' type, the file-or-project choice and the loaded version info. It forwards language and simulator
' choices to the model, and after each change it calls RaiseUpdate with flags that name what to
' refresh. Loading a version opens a dialog, builds an IFileVerInfo through the model and then
' selects the best matching installed simulator. Run starts the tool for the current tab; on
' success it saves the settings and closes the view.
Imports System.ComponentModel

Partial Public Class MainFormPresenter
	Inherits PresenterBase

	Private m_model As Model = Nothing
	Private m_selectedPage As TABPAGE = TABPAGE.SIM

	Private m_selectedSettingType As FILETYPE = FILETYPE.PROJECT
	Private m_isFileSelect As Boolean = False
	''' <summary>
	''' Version info loaded from a file or project. It is Nothing until a load succeeds and is
	''' cleared when the source kind or the file-select flag changes; while it is Nothing, every
	''' Setting property returns an empty string.
	''' </summary>
	Private m_selectedFile As IFileVerInfo = Nothing

	Public Sub New(ByVal model As Model)

		m_model = model
		' The view must exist before the first RaiseUpdate. ALL is -1, so every flag bit is set.
		Me.SetView(New MainFormView)
		Me.RaiseUpdate(UPDATE_TYPE.ALL)

	End Sub

	''' <summary>
	''' 選択中のタブを取得または設定する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SelectedPage() As TABPAGE
		Get
			Return m_selectedPage
		End Get
		Set(ByVal value As TABPAGE)
			If m_selectedPage <> value Then
				m_selectedPage = value
				' The combined flags are 1 Or 4, giving 5, so both the main area and the tool area
				' refresh.
				RaiseUpdate(UPDATE_TYPE.MAIN Or UPDATE_TYPE.TOOL)
			End If
		End Set
	End Property

	''' <summary>
	''' 終了処理をする。
	''' </summary>
	''' <remarks></remarks>
	Public Sub Close()
		' Saving first keeps the selected simulator directory and the language even when the form
		' closes right after.
		m_model.Save()
		View.Close()
	End Sub

	''' <summary>
	''' 設定された言語リストを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SupportedLanguages() As String()
		Get
			Return m_model.SupportedLanguages
		End Get
	End Property

	''' <summary>
	''' 表示言語を取得または設定する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property Language() As String
		Get
			Return m_model.Language
		End Get
		Set(ByVal value As String)
			' Setting the same language again does nothing and triggers no label refresh.
			If m_model.Language <> value Then
				m_model.Language = value
				Me.RaiseUpdate(UPDATE_TYPE.LABEL)
			End If
		End Set
	End Property

	''' <summary>
	''' インストール済みシミュレータバージョン一覧を取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property InstalledVersions() As SimInfo()
		Get
			Return m_model.InstalledVersions
		End Get
	End Property

	''' <summary>
	''' 選択中のシミュレータバージョンを取得または設定する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SelectedVersion() As SimInfo
		Get
			Return m_model.SelectedSimulator
		End Get
		Set(ByVal value As SimInfo)
			' Is compares references, not the overloaded = operator. A different SimInfo object
			' for the same directory therefore still counts as a change.
			If Not m_model.SelectedSimulator Is value Then
				m_model.SelectedSimulator = value
				Me.RaiseUpdate(UPDATE_TYPE.MAIN)
			End If
		End Set
	End Property

	''' <summary>
	''' ファイルによる比較設定かどうかを取得または設定する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property IsFileSelect() As Boolean
		Get
			Return m_isFileSelect
		End Get
		Set(ByVal value As Boolean)
			' There is no equality check here: every assignment, even of the same value, clears
			' the loaded version and refreshes the view.
			m_isFileSelect = value
			m_selectedFile = Nothing
			Me.RaiseUpdate(UPDATE_TYPE.MAIN)
		End Set
	End Property

	''' <summary>
	''' 比較設定の種類を取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SelectedSettingType() As FILETYPE
		Get
			Return m_selectedSettingType
		End Get
		Set(ByVal value As FILETYPE)
			If m_selectedSettingType <> value Then
				m_selectedSettingType = value
				' A version loaded by the other source kind no longer applies, so it is dropped.
				m_selectedFile = Nothing
				Me.RaiseUpdate(UPDATE_TYPE.MAIN)
			End If
		End Set
	End Property

	''' <summary>
	''' バージョン取得元のパスを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SettingPath() As String
		Get
			If m_selectedFile Is Nothing Then
				Return ""
			End If
			Return m_selectedFile.Path
		End Get
	End Property

	''' <summary>
	''' バージョンを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SettingVersion() As String
		Get
			If m_selectedFile Is Nothing Then
				Return ""
			End If
			Return m_selectedFile.Version
		End Get
	End Property

	''' <summary>
	''' コメントを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SettingDescription() As String
		Get
			If m_selectedFile Is Nothing Then
				Return ""
			End If
			Return m_selectedFile.Comment
		End Get
	End Property

	''' <summary>
	''' タイトルを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SettingTitle() As String
		Get
			If m_selectedFile Is Nothing Then
				Return ""
			End If
			Return m_selectedFile.Title
		End Get
	End Property

	''' <summary>
	''' 選択した種類に応じた方法でバージョンを取得する。
	''' </summary>
	''' <remarks></remarks>
	Public Sub GetVersionFromSetting()

		' PROJECT opens a folder picker and FILE opens a file picker; both then run the same
		' simulator-matching steps.
		If m_selectedSettingType = FILETYPE.FILE Then
			GetVersionFromFile()
		ElseIf m_selectedSettingType = FILETYPE.PROJECT Then
			GetVersionFromProject()
		End If

	End Sub

	''' <summary>
	''' 設定ファイルを選択し、バージョンを取得する。
	''' </summary>
	''' <remarks></remarks>
	Private Sub GetVersionFromFile()

		Using dlg As New OpenFileDialog

			dlg.Multiselect = False
			dlg.Filter = MessageManager.GetText("Dialog", "OpenDialogFilter")

			If dlg.ShowDialog() = DialogResult.OK Then

				m_selectedFile = m_model.GetVersionFromFile(dlg.FileName)

				' Nothing means the file could not be read or is not a valid settings file.
				' m_selectedFile stays Nothing, so the Setting properties show empty values. Exit
				' Sub still disposes the dialog through the Using block.
				If m_selectedFile Is Nothing Then
					MessageBox.Show(View, MessageManager.GetText("Dialog", "Message2"), MessageManager.GetText("Dialog", "ErrorTitle"), MessageBoxButtons.OK, MessageBoxIcon.Error)
					Me.RaiseUpdate(UPDATE_TYPE.MAIN)
					Exit Sub
				End If

				' Tracks the best match found so far. The loop writes the model's simulator
				' directly, skipping SelectedVersion's refresh, so only the RaiseUpdate after the
				' loop updates the view.
				Dim state As Compatibility.CompatibleState = Compatibility.CompatibleState.NotCompatible

				' Same stops the loop at once. Like always takes over, and a later Like replaces
				' it. Compatible is taken only while no Like has been found, so the last
				' Compatible wins. For example, A Compatible, B Like, C Compatible selects B. With
				' no match, the simulator choice is left unchanged.
				For Each sim As SimInfo In Me.InstalledVersions

					Select Case Compatibility.GetCompatibleState(sim, m_selectedFile)

						Case Compatibility.CompatibleState.Same
							m_model.SelectedSimulator = sim
							state = Compatibility.CompatibleState.Same
							Exit For

						Case Compatibility.CompatibleState.Like
							m_model.SelectedSimulator = sim
							state = Compatibility.CompatibleState.Like
							Continue For

						Case Compatibility.CompatibleState.Compatible
							If (state = Compatibility.CompatibleState.NotCompatible OrElse
								state = Compatibility.CompatibleState.Compatible) Then
								m_model.SelectedSimulator = sim
								state = Compatibility.CompatibleState.Compatible
							End If
							Continue For

					End Select

				Next

				' Informational only: the loaded version stays, and the compatibility icons show
				' the mismatch.
				If state = Compatibility.CompatibleState.NotCompatible Then
					MessageBox.Show(View, MessageManager.GetText("Dialog", "Message1"), MessageManager.GetText("Dialog", "ErrorTitle"), MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

			End If

			' This runs even when the dialog is cancelled.
			Me.RaiseUpdate(UPDATE_TYPE.MAIN)

		End Using

	End Sub

	''' <summary>
	''' プロジェクトを選択し、バージョンを取得する。
	''' </summary>
	''' <remarks></remarks>
	Private Sub GetVersionFromProject()

		Using dlg As New FolderBrowserDialog

			If dlg.ShowDialog() = DialogResult.OK Then
				' Same flow as GetVersionFromFile, except that the model reads ProjectInfo.ini
				' inside the chosen folder.
				m_selectedFile = m_model.GetVersionFromProject(dlg.SelectedPath)

				If m_selectedFile Is Nothing Then
					MessageBox.Show(View, MessageManager.GetText("Dialog", "Message2"), MessageManager.GetText("Dialog", "ErrorTitle"), MessageBoxButtons.OK, MessageBoxIcon.Error)
					Me.RaiseUpdate(UPDATE_TYPE.MAIN)
					Exit Sub
				End If

				Dim state As Compatibility.CompatibleState = Compatibility.CompatibleState.NotCompatible

				For Each sim As SimInfo In Me.InstalledVersions

					Select Case Compatibility.GetCompatibleState(sim, m_selectedFile)

						Case Compatibility.CompatibleState.Same
							m_model.SelectedSimulator = sim
							state = Compatibility.CompatibleState.Same
							Exit For

						Case Compatibility.CompatibleState.Like
							m_model.SelectedSimulator = sim
							state = Compatibility.CompatibleState.Like
							Continue For

						Case Compatibility.CompatibleState.Compatible
							If (state = Compatibility.CompatibleState.NotCompatible OrElse
								state = Compatibility.CompatibleState.Compatible) Then
								m_model.SelectedSimulator = sim
								state = Compatibility.CompatibleState.Compatible
							End If
							Continue For

					End Select

				Next

				If state = Compatibility.CompatibleState.NotCompatible Then
					MessageBox.Show(View, MessageManager.GetText("Dialog", "Message1"), MessageManager.GetText("Dialog", "ErrorTitle"), MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

			End If

			Me.RaiseUpdate(UPDATE_TYPE.MAIN)

		End Using

	End Sub

	''' <summary>
	''' 選択されたタブに応じたツールを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function Run() As Boolean

		Dim result As Boolean = False

		' SETTING has no case here, so result stays False and the form stays open.
		Select Case m_selectedPage
			Case TABPAGE.SIM
				result = m_model.RunSimulator()

			Case TABPAGE.REMOTE
				result = m_model.RunRemoteTool()

			Case TABPAGE.COMPARE
				' If the selected simulator has no compare tool, the user only gets a warning and
				' result stays False.
				If m_model.SelectedSimulator.SupportCompareTool Then
					result = m_model.RunCompareTool()
				Else
					MessageBox.Show(View, MessageManager.GetText("Dialog", "Message3"), MessageManager.GetText("Dialog", "ErrorTitle"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End If
		End Select

		' Only a successful launch saves the settings and closes the form; after a failure the
		' user can pick again.
		If result Then

			m_model.Save()
			View.Close()

		End If

		Return result

	End Function

	''' <summary>
	''' 動作し、選択してバージョンを動作できるかのアイコンを取得する。
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetCompatibilityIcon(ByVal sim As SimInfo) As Image

		' No icon is shown when either side is missing, for example before any version has been
		' loaded.
		If sim Is Nothing OrElse m_selectedFile Is Nothing Then
			Return Nothing
		End If

		Select Case Compatibility.GetCompatibleState(sim, m_selectedFile)

			' Same and Like share one icon; Compatible and NotCompatible each get their own.
			Case Compatibility.CompatibleState.Same
				Return My.Resources.Validate2

			Case Compatibility.CompatibleState.Like
				Return My.Resources.Validate2

			Case Compatibility.CompatibleState.Compatible
				Return My.Resources.Validate

			Case Compatibility.CompatibleState.NotCompatible
				Return My.Resources.Cancel

		End Select

		' Reached only for a state not listed above.
		Return Nothing

	End Function

End Class
