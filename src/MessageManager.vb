''' <summary>
''' The texts shown to the user, one ini file a language in the Language folder beside the
''' executable. The file name without extension is the language name.
''' </summary>
Public Class MessageManager

	Private Shared m_language As String = ""
	Private Shared m_texts As New IniFile("", Text.Encoding.UTF8)

	Private Shared ReadOnly Property LanguageDirectory() As String
		Get
			Dim dirPath As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
			Return IO.Path.Combine(dirPath, "Language")
		End Get
	End Property

	''' <summary>
	''' 表示言語を設定する。言語ファイルがない場合は現在の言語のままとする。
	''' </summary>
	Public Shared Sub SetLanguage(ByVal name As String)
		Dim path As String = IO.Path.Combine(LanguageDirectory, name & ".ini")
		If IO.File.Exists(path) Then
			m_language = name
			m_texts = New IniFile(path, Text.Encoding.UTF8)
		End If
	End Sub

	Public Shared Function GetLanguage() As String
		Return m_language
	End Function

	''' <summary>
	''' 言語ファイルがある言語の一覧を取得する。
	''' </summary>
	Public Shared Function GetLanguageList() As String()
		Dim result As New List(Of String)
		If IO.Directory.Exists(LanguageDirectory) Then
			For Each path As String In IO.Directory.GetFiles(LanguageDirectory, "*.ini")
				result.Add(IO.Path.GetFileNameWithoutExtension(path))
			Next
		End If
		result.Sort()
		Return result.ToArray
	End Function

	''' <summary>
	''' 現在の言語のテキストを取得する。
	''' </summary>
	Public Shared Function GetText(ByVal section As String, ByVal key As String) As String
		Return m_texts.GetString(section, key, "")
	End Function

End Class
