' Reads a project name, comment and version from a project folder's ProjectInfo.ini and exposes
' them through IFileVerInfo. CreateProjectInfo first checks that the folder and the ini exist,
' then calls the private constructor. The constructor throws when the Version value cannot be
' split into its parts. The factory returns Nothing for either failure. The version string is
' split into controller type, major and minor parts.
Imports System.IO

Public Class ProjectInfo
	Implements IFileVerInfo

	Private m_controllerType As String = ""
	Private m_majorVersion As String = ""
	Private m_minorVersion As String = ""
	Private m_title As String = ""
	Private m_comment As String = ""
	Private m_path As String = ""

	''' <summary>
	''' ProjectInfoクラスのインスタンスを生成する。
	''' </summary>
	''' <param name="path">プロジェクトフォルダパス</param>
	''' <returns>インスタンス生成失敗の場合null</returns>
	''' <remarks></remarks>
	Public Shared Function CreateProjectInfo(ByVal path As String) As ProjectInfo

		Dim prjInfo As ProjectInfo = Nothing

		If Not ProjectInfo.IsProject(path) Then
			Return Nothing
		End If

		Try
			prjInfo = New ProjectInfo(path)
		Catch ex As Exception
			Return Nothing
		End Try

		Return prjInfo

	End Function

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="path">プロジェクトフォルダパス</param>
	''' <remarks></remarks>
	Private Sub New(ByVal path As String)

		m_path = path

		Dim iniPath As String = IO.Path.Combine(path, "ProjectInfo.ini")
		Dim ini As New IniFile(iniPath, Text.Encoding.Unicode)

		m_title = ini.GetString("parameter", "ProjectName", "")
		m_comment = ini.GetString("parameter", "Comment", "")
		Dim versionString As String = ini.GetString("parameter", "Version", "")
		' The string is split on single spaces. The first token is the controller type, the last
		' is the minor version, and all tokens in between, joined by spaces, form the major
		' version. For example, "X Ver 5.1 20" gives X, "Ver 5.1" and 20.
		Dim versioninfo() As String = Split(versionString, " ")

		' Fewer than three tokens, which includes a missing Version key, leaves no room for a
		' major part, so construction fails.
		If 3 <= versioninfo.Length Then

			m_controllerType = versioninfo(0)
			For i As Integer = 1 To versioninfo.Length - 2
				m_majorVersion &= versioninfo(i) & " "
			Next
			' Removes the space appended after the last middle token.
			m_majorVersion = m_majorVersion.TrimEnd(" "c)
			m_minorVersion = versioninfo(versioninfo.Length - 1)

		Else
			Throw New Exception
		End If

	End Sub

	Public ReadOnly Property ControllerType() As String Implements IFileVerInfo.ControllerType
		Get
			Return m_controllerType
		End Get
	End Property

	Public ReadOnly Property MajorVersion() As String Implements IFileVerInfo.MajorVersion
		Get
			Return m_majorVersion
		End Get
	End Property

	Public ReadOnly Property MinorVersion() As String Implements IFileVerInfo.MinorVersion
		Get
			Return m_minorVersion
		End Get
	End Property
	
	Public ReadOnly Property Version() As String Implements IFileVerInfo.Version
		Get
			Return m_controllerType & " " & m_majorVersion & " " & m_minorVersion
		End Get
	End Property

	Public ReadOnly Property CompatibilityIdent() As String Implements IFileVerInfo.CompatibilityIdent
		Get
			Return m_controllerType & " " & m_majorVersion
		End Get
	End Property

	Public ReadOnly Property Title() As String Implements IFileVerInfo.Title
		Get
			Return m_title
		End Get
	End Property

	Public ReadOnly Property Comment() As String Implements IFileVerInfo.Comment
		Get
			Return m_comment
		End Get
	End Property

	''' <summary>
	''' プロジェクトフォルダーかどうか判定する。
	''' </summary>
	''' <param name="path">プロジェクトフォルダパス</param>
	''' <returns>ディレクトリ存在かつ、ProjectInfo.iniを持っている場合True、それ以外False</returns>
	''' <remarks></remarks>
	Public Shared Function IsProject(ByVal path As String) As Boolean

		' Both the folder and its ProjectInfo.ini must exist; the ini's contents are not checked
		' here.
		If Not Directory.Exists(path) Then
			Return False
		End If

		Dim iniPath As String = IO.Path.Combine(path, "ProjectInfo.ini")

		If Not File.Exists(iniPath) Then
			Return False
		End If

		Return True

	End Function

	Public ReadOnly Property Path() As String Implements IFileVerInfo.Path
		Get
			Return m_path
		End Get
	End Property

End Class
