''' <summary>
''' Holds the launcher settings and the list of installed simulators. The constructor opens a UTF-16
''' ini file next to the executable and calls Load. Load sets the display language, scans the
''' simulator directory for version folders and restores the saved selection. Save writes the
''' language and the selected folder back. The Run functions delegate to the selected SimInfo, and
''' the GetVersionFrom functions wrap the ProjectInfo and FileInfo factories, which return Nothing
''' on failure.
''' </summary>
Public Class Model

	Private Const PATH_SETTING As String = "FH-SimulatorLauncher.ini"
	Private Const DEF_SIMDIR As String = "C:\Program Files\OMRON\FZ_FH_FJ_Simulator"
	Private Const DEF_CONTROLLERTYPE As String = "FZ/FH/FJ-XXX"

	Private m_setting As IniFile = Nothing
	Private m_installedVersions As New List(Of SimInfo)
	Private m_selectedVersion As SimInfo = Nothing
	Private m_controllerType As String = DEF_CONTROLLERTYPE
	Private m_simulatorDirectory As String = DEF_SIMDIR

	Public Sub New()

		Dim dirPath As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
		' The ini sits beside the running assembly, so each install keeps its own settings.
		Dim iniPath As String = IO.Path.Combine(dirPath, PATH_SETTING)

		m_setting = New IniFile(iniPath, Text.Encoding.Unicode)

		Load()

	End Sub

	''' <summary>
	''' 設定を保存する。
	''' </summary>
	''' <remarks></remarks>
	Public Sub Save()

		' The key name must match the one Load reads, or the saved language is lost.
		m_setting.SetString("Setting", "Launguage", MessageManager.GetLanguage)
		Dim dir As String = ""
		' With no selection, an empty string is written, and Load then finds no saved version.
		If m_selectedVersion IsNot Nothing Then
			dir = m_selectedVersion.DirectoryPath
		End If
		m_setting.SetString("Simulator", "Version", dir)
		m_setting.Flush()

	End Sub

	''' <summary>
	''' 設定を読み込む。
	''' </summary>
	''' <remarks></remarks>
	Public Sub Load()

		' Guard for a missing ini object; the constructor always sets it before calling Load.
		If m_setting Is Nothing Then
			Exit Sub
		End If

		' Japanese is the default when the ini has no language entry.
		MessageManager.SetLanguage(m_setting.GetString("Setting", "Launguage", "Japanese"))
		m_controllerType = m_setting.GetString("Simulator", "ControllerType", DEF_CONTROLLERTYPE)
		m_simulatorDirectory = m_setting.GetString("Simulator", "Dir", DEF_SIMDIR)

		' Clearing first lets Load run again without duplicating entries.
		m_installedVersions.Clear()
		m_installedVersions.AddRange(GetInstalledSimulatorVersions(m_simulatorDirectory))
		' The first folder found becomes the default. If none is installed, the selection stays as
		' it was (Nothing on first load).
		If 0 < m_installedVersions.Count Then
			m_selectedVersion = m_installedVersions.Item(0)
		End If

		Dim savedVersionDirectory As String = m_setting.GetString("Simulator", "Version", "")
		' Contains uses SimInfo.Equals, which compares directory paths ignoring case, so the saved
		' folder must still be among the scanned ones. The new SimInfo equals the list entry by
		' path but is a separate object.
		If (SimInfo.IsSimulatorDirectory(savedVersionDirectory) AndAlso _
			m_installedVersions.Contains(New SimInfo(savedVersionDirectory))) Then
			m_selectedVersion = New SimInfo(savedVersionDirectory)
		End If

	End Sub

	''' <summary>
	''' インストール済みシミュレータバージョンの情報を取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property InstalledVersions() As SimInfo()
		Get
			' Returns a new array on each call, so callers cannot change the internal list.
			Return m_installedVersions.ToArray
		End Get
	End Property

	''' <summary>
	''' 選択中のシミュレータバージョンを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SelectedSimulator() As SimInfo
		Get
			Return m_selectedVersion
		End Get
		Set(ByVal value As SimInfo)
			m_selectedVersion = value
		End Set
	End Property

	''' <summary>
	''' シミュレータバージョンを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function RunSimulator() As Boolean
		' Each Run function returns False when no simulator is selected; otherwise it returns the
		' SimInfo launch result.
		If m_selectedVersion Is Nothing Then
			Return False
		End If
		Return m_selectedVersion.SimulatorRun
	End Function


	''' <summary>
	''' シミュレータバージョンに対応する遠隔ツールを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function RunRemoteTool() As Boolean
		If m_selectedVersion Is Nothing Then
			Return False
		End If
		Return m_selectedVersion.RemoteToolRun
	End Function

	''' <summary>
	''' シミュレータバージョンに対応する比較ツールを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function RunCompareTool() As Boolean
		If m_selectedVersion Is Nothing Then
			Return False
		End If
		Return m_selectedVersion.CompareToolRun
	End Function

	''' <summary>
	''' 表示言語を取得または設定する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property Language() As String
		Get
			Return MessageManager.GetLanguage
		End Get
		Set(ByVal value As String)
			MessageManager.SetLanguage(value)
		End Set
	End Property

	''' <summary>
	''' サポートしている言語リストを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SupportedLanguages() As String()
		Get
			Return MessageManager.GetLanguageList
		End Get
	End Property

	''' <summary>
	''' インストール済みSimulatorディレクトリ一覧を取得する。
	''' </summary>
	''' <param name="dirPath">検索するディレクトリパス</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function GetInstalledSimulatorVersions(ByVal dirPath As String) As SimInfo()

		Dim result As New List(Of SimInfo)
		' A missing directory gives an empty array instead of an exception.
		If Not IO.Directory.Exists(dirPath) Then
			Return result.ToArray
		End If

		' Only direct subfolders are checked, and a folder counts when it holds a Version.ini.
		Dim dirList() As String = IO.Directory.GetDirectories(dirPath, "*", IO.SearchOption.TopDirectoryOnly)

		For Each dpath As String In dirList
			If SimInfo.IsSimulatorDirectory(dpath) Then
				result.Add(New SimInfo(dpath))
			End If
		Next

		Return result.ToArray

	End Function

	''' <summary>
	''' プロジェクトのパスからコントローラー名とバージョン情報を取得する。
	''' </summary>
	''' <param name="path"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetVersionFromProject(ByVal path As String) As ProjectInfo
		Return ProjectInfo.CreateProjectInfo(path)
	End Function

	''' <summary>
	''' 設定ファイルのパスからコントローラー名とバージョン情報を取得する。
	''' </summary>
	''' <param name="path"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetVersionFromFile(ByVal path As String) As FileInfo
		Return FileInfo.CreateFileInfo(path)
	End Function

	''' <summary>
	''' Read from the ini in Load; the default is used when the key is absent.
	''' </summary>
	Public ReadOnly Property ControllerType() As String
		Get
			Return m_controllerType
		End Get
	End Property

End Class
