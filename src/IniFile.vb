''' <summary>
''' An ini file held in memory: [Section] lines and key=value lines, names case-insensitive.
''' Flush writes every section and key back, those read from the file included.
''' </summary>
Public Class IniFile

	Private m_path As String = ""
	Private m_encoding As Text.Encoding = Nothing
	''' <summary>
	''' Section names match without regard to case, and GetSection gives each section a key table
	''' that does the same, so "simulator" and "DIR" find "Simulator" and "Dir".
	''' </summary>
	Private m_sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

	Public Sub New(ByVal path As String, ByVal encoding As Text.Encoding)

		m_path = path
		m_encoding = encoding

		' With no file the tables stay empty and every GetString returns its default, while Flush
		' later creates the file at m_path.
		If Not IO.File.Exists(path) Then
			Exit Sub
		End If

		' Stays Nothing until the first [header], so key lines above any header are dropped.
		Dim section As Dictionary(Of String, String) = Nothing
		For Each line As String In IO.File.ReadAllLines(path, encoding)
			line = line.Trim()
			If line.StartsWith("[") AndAlso line.EndsWith("]") Then
				' A repeated header reuses the existing table, so its keys merge with the earlier
				' ones.
				section = GetSection(line.Substring(1, line.Length - 2).Trim())
			ElseIf section IsNot Nothing AndAlso line.Contains("=") Then
				' Splits at the first '=': "a=b=c" gives key "a" and value "b=c", and a repeated
				' key keeps its last value.
				Dim pos As Integer = line.IndexOf("="c)
				section(line.Substring(0, pos).Trim()) = line.Substring(pos + 1).Trim()
			End If
		Next

	End Sub

	''' <summary>
	''' 値を取得する。セクションまたはキーがない場合は既定値を返す。
	''' </summary>
	Public Function GetString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
		Dim keys As Dictionary(Of String, String) = Nothing
		Dim value As String = Nothing
		If m_sections.TryGetValue(section, keys) AndAlso keys.TryGetValue(key, value) Then
			Return value
		End If
		Return defaultValue
	End Function

	''' <summary>
	''' 値を設定する。ファイルへの書き込みは Flush で行う。
	''' </summary>
	Public Sub SetString(ByVal section As String, ByVal key As String, ByVal value As String)
		GetSection(section)(key) = value
	End Sub

	''' <summary>
	''' すべてのセクションとキーをファイルに書き込む。
	''' </summary>
	Public Sub Flush()
		Dim sb As New Text.StringBuilder
		' Sections and keys are written in dictionary order, and comments and blank lines of the
		' read file are not kept.
		For Each section As KeyValuePair(Of String, Dictionary(Of String, String)) In m_sections
			sb.AppendLine("[" & section.Key & "]")
			For Each item As KeyValuePair(Of String, String) In section.Value
				sb.AppendLine(item.Key & "=" & item.Value)
			Next
		Next
		IO.File.WriteAllText(m_path, sb.ToString(), m_encoding)
	End Sub

	Private Function GetSection(ByVal name As String) As Dictionary(Of String, String)
		If Not m_sections.ContainsKey(name) Then
			m_sections.Add(name, New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
		End If
		Return m_sections(name)
	End Function

End Class
