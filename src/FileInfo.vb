''' <summary>
''' Reads a controller type and a major and minor version from a settings file's header and exposes
''' them through IFileVerInfo. CreateFileInfo is the only way to build one. The private constructor
''' throws on any problem, and the factory turns that into Nothing. The constructor checks that the
''' file exists, wraps its bytes in a DataBlock and checks a 16-byte ASCII identifier. If the header
''' is long enough, it then reads three UTF-16 strings. Title and Comment are always empty for this
''' source.
''' </summary>
Public Class FileInfo
	Implements IFileVerInfo

	Private m_controllerType As String = ""
	Private m_majorVersion As String = ""
	Private m_minorVersion As String = ""
	Private m_path As String = ""

	''' <summary>
	''' FileInfoクラスのインスタンスを生成する。
	''' </summary>
	''' <param name="path">ファイルパス</param>
	''' <returns>インスタンス生成失敗の場合null</returns>
	''' <remarks></remarks>
	Public Shared Function CreateFileInfo(ByVal path As String) As FileInfo

		Dim fileInfo As FileInfo = Nothing

		Try
			fileInfo = New FileInfo(path)
		Catch ex As Exception
			Return Nothing
		End Try

		Return fileInfo

	End Function

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="path">ファイルパス</param>
	''' <remarks></remarks>
	Private Sub New(ByVal path As String)

		' Stored before any check; on failure the instance is never returned, so the value is not
		' seen.
		m_path = path

		If Not IO.File.Exists(path) Then

			Throw New Exception

		End If

		Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)

			Try

				Dim dataBlock As New DataBlock(fs)
				Dim reader As New IO.BinaryReader(New IO.MemoryStream(dataBlock.Data))

				Dim byteIdent() As Byte = reader.ReadBytes(16)
				Dim ident As String = Text.Encoding.ASCII.GetString(byteIdent).Trim(ControlChars.NullChar)

				' In a Like pattern, ? matches any one character and # matches any one digit. The
				' trimmed identifier must therefore be "FZ-", three characters, a dot and three
				' digits: ten characters in all.
				If Not ident Like "FZ-???.###" Then
					Throw New Exception
				End If

				' 208 is the 16 identifier bytes plus three 64-byte fields. A shorter header
				' leaves all three strings empty, so Version becomes two spaces.
				If dataBlock.HeaderSize >= 208 Then

					Dim byteControllerType() As Byte = reader.ReadBytes(64)
					' 64 bytes of UTF-16 hold up to 32 characters; the trailing null padding is
					' trimmed off.
					m_controllerType = Text.Encoding.Unicode.GetString(byteControllerType).Trim(ControlChars.NullChar)
					Dim byteMajorVer() As Byte = reader.ReadBytes(64)
					m_majorVersion = Text.Encoding.Unicode.GetString(byteMajorVer).Trim(ControlChars.NullChar)
					Dim byteMinorVer() As Byte = reader.ReadBytes(64)
					m_minorVersion = Text.Encoding.Unicode.GetString(byteMinorVer).Trim(ControlChars.NullChar)

				End If

			Catch ex As Exception
				' Any read or format failure becomes a plain exception so that CreateFileInfo
				' returns Nothing; the Using block still closes the stream.
				Throw New Exception
			End Try

		End Using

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

	Public ReadOnly Property Comment() As String Implements IFileVerInfo.Comment
		Get
			Return ""
		End Get
	End Property

	Public ReadOnly Property Title() As String Implements IFileVerInfo.Title
		Get
			Return ""
		End Get
	End Property

	Public ReadOnly Property Path() As String Implements IFileVerInfo.Path
		Get
			Return m_path
		End Get
	End Property
	
	Public ReadOnly Property CompatibilityIdent() As String Implements IFileVerInfo.CompatibilityIdent
		Get
			' Controller type and major version only, without the minor version; ProjectInfo and
			' SimInfo build the same shape.
			Return m_controllerType & " " & m_majorVersion
		End Get
	End Property

End Class
