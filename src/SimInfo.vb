' Describes one installed simulator folder, identified by its Version.ini, and launches the
' executables found in it. The constructor reads the controller type, version and date from the
' ini. The Run functions and SupportCompareTool look for fixed executable names in the same
' folder. Equality compares folder paths ignoring case, and Model relies on this when it restores
' the saved selection.
Imports System.ComponentModel

Public Class SimInfo

	Private m_dir As String = ""
	Private m_controllerType As String = ""
	Private m_majorVersion As String = ""
	Private m_minorVersion As String = ""

	Public Sub New(ByVal directoryPath As String)

		' A folder without Version.ini leaves every field empty, including the directory path.
		If IsSimulatorDirectory(directoryPath) Then

			Dim iniPath As String = IO.Path.Combine(directoryPath, "Version.ini")
			Dim ini As New IniFile(iniPath, Text.Encoding.Unicode)
			m_dir = directoryPath
			' The Machine, Version and Date keys fill the controller type, major and minor parts.
			m_controllerType = ini.GetString("Version", "Machine", "")
			m_majorVersion = ini.GetString("Version", "Version", "")
			m_minorVersion = ini.GetString("Version", "Date", "")

		End If

	End Sub

	''' <summary>
	''' Simulatorディレクトリのパスを取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property DirectoryPath() As String
		Get
			Return m_dir
		End Get
	End Property

	''' <summary>
	''' IT-Simulatorを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function SimulatorRun() As Boolean

		Try

			' The tool starts with the simulator folder as its working directory. A missing
			' executable or any exception while starting maps to False.
			Dim execPath As String = System.IO.Path.Combine(m_dir, "FZ-CoreRA.exe")

			If IO.File.Exists(execPath) Then

				Dim stInfo As New ProcessStartInfo
				stInfo.FileName = execPath
				stInfo.WorkingDirectory = m_dir
				' Disposing releases only the Process handle; the started program keeps running.
				Using proc As Process = Process.Start(stInfo)
				End Using
			Else
				Return False
			End If

		Catch ex As Exception
			Return False
		End Try

		Return True

	End Function

	''' <summary>
	''' IT-Simulatorに対応する遠隔ツールを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function RemoteToolRun() As Boolean

		Try

			' Same launch steps as SimulatorRun, with the remote tool's executable name.
			Dim execPath As String = System.IO.Path.Combine(m_dir, "FZ-RemoteOperator.exe")

			If IO.File.Exists(execPath) Then

				Dim stInfo As New ProcessStartInfo
				stInfo.FileName = execPath
				stInfo.WorkingDirectory = m_dir
				Using proc As Process = Process.Start(stInfo)
				End Using
			Else
				Return False
			End If

		Catch ex As Exception
			Return False
		End Try

		Return True

	End Function

	''' <summary>
	''' IT-Simulatorに対応する比較ツールを起動する。
	''' </summary>
	''' <returns>起動成功の場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Function CompareToolRun() As Boolean

		Try

			' SupportCompareTool checks this same file name, so the two must change together.
			Dim execPath As String = System.IO.Path.Combine(m_dir, "CentralizedManager.exe")

			If IO.File.Exists(execPath) Then

				Dim stInfo As New ProcessStartInfo
				stInfo.FileName = execPath
				stInfo.WorkingDirectory = m_dir
				Using proc As Process = Process.Start(stInfo)
				End Using
			Else
				' The presenter checks SupportCompareTool before calling.
				Return False
			End If

		Catch ex As Exception
			Return False
		End Try

		Return True

	End Function

	''' <summary>
	''' The text shown for this object is the full Version string.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Version
	End Function

	''' <summary>
	''' Simulatorディレクトリかどうか判定する。
	''' </summary>
	''' <param name="directoryPath">確認するディレクトリパス</param>
	''' <returns>Version.iniがある場合True、それ以外の場合False</returns>
	''' <remarks></remarks>
	Public Shared Function IsSimulatorDirectory(ByVal directoryPath As String) As Boolean

		' Only the ini file's presence counts; its contents are not read here.
		Dim iniPath As String = IO.Path.Combine(directoryPath, "Version.ini")

		If IO.File.Exists(iniPath) Then
			Return True
		End If

		Return False

	End Function

	''' <summary>
	''' 比較ツール対応の有無を取得する。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property SupportCompareTool() As Boolean
		Get

			' Checked on every read, so it reflects the folder's current contents.
			Dim execPath As String = System.IO.Path.Combine(m_dir, "CentralizedManager.exe")

			Return IO.File.Exists(execPath)

		End Get
	End Property

	''' <summary>
	''' 　=演算子の定義（ディレクトリパスを比較する）
	''' </summary>
	''' <param name="a"></param>
	''' <param name="b"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Operator =(ByVal a As SimInfo, ByVal b As SimInfo) As Boolean
		' Paths are compared without regard to case, so SimInfo objects for "Sims\A" and "sims\a"
		' are equal.
		Return (String.Compare(a.DirectoryPath, b.DirectoryPath, True) = 0)
	End Operator

	''' <summary>
	''' 　<>演算子の定義
	''' </summary>
	''' <param name="a"></param>
	''' <param name="b"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Operator <>(ByVal a As SimInfo, ByVal b As SimInfo) As Boolean
		' Defined as the negation of =, so both operators follow the same path rule.
		Return Not a = b
	End Operator

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		' Same rule as the = operator; List.Contains in Model depends on it.
		Return (String.Compare(Me.DirectoryPath, obj.DirectoryPath, True) = 0)
	End Function

	Public ReadOnly Property MajorVersion() As String

		Get
			Return m_majorVersion
		End Get
	End Property

	Public ReadOnly Property MinorVersion() As String

		Get
			Return m_minorVersion
		End Get
	End Property

	Public ReadOnly Property Version() As String

		Get
			' Controller type, version and date, joined by single spaces.
			Return m_controllerType & " " & m_majorVersion & " " & m_minorVersion
		End Get
	End Property

	Public ReadOnly Property CompatibilityIdent() As String

		Get
			' Leaves out the date, giving the same controller-plus-major shape as FileInfo and
			' ProjectInfo.
			Return m_controllerType & " " & m_majorVersion
		End Get
	End Property

End Class
