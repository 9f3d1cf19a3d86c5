''' <summary>
''' Folders and files that the tests build: install folders with versions, projects, settings
''' data files, and the launcher's own ini beside the executable.
''' </summary>
Module TestFiles

	Public ReadOnly BaseDirectory As String = AppDomain.CurrentDomain.BaseDirectory

	Function NewFolder() As String
		Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
		IO.Directory.CreateDirectory(path)
		Return path
	End Function

	Sub WriteUnicode(ByVal path As String, ByVal ParamArray lines() As String)
		IO.File.WriteAllLines(path, lines, Text.Encoding.Unicode)
	End Sub

	''' <summary>
	''' A version folder holding Version.ini and the stand-in under each tool name given.
	''' </summary>
	Function AddVersion(ByVal install As String, ByVal name As String, ByVal version As String, ByVal ParamArray tools() As String) As String
		Dim dir As String = IO.Path.Combine(install, name)
		IO.Directory.CreateDirectory(dir)
		WriteUnicode(IO.Path.Combine(dir, "Version.ini"), "[Version]", "Machine=SIM", "Version=" & version, "Date=20230201")
		For Each tool As String In tools
			IO.File.Copy(IO.Path.Combine(BaseDirectory, "ToolStandIn.exe"), IO.Path.Combine(dir, tool))
		Next
		Return dir
	End Function

	''' <summary>
	''' Writes the launcher's ini beside the executable, then starts a Model over it.
	''' </summary>
	Function StartModel(ByVal ParamArray lines() As String) As Model
		WriteUnicode(IO.Path.Combine(BaseDirectory, "FH-SimulatorLauncher.ini"), lines)
		Return New Model
	End Function

	Function Project(ByVal version As String) As ProjectInfo
		Dim dir As String = NewFolder()
		WriteUnicode(IO.Path.Combine(dir, "ProjectInfo.ini"), "[parameter]", "ProjectName=Line 1", "Comment=Check", "Version=" & version)
		Return ProjectInfo.CreateProjectInfo(dir)
	End Function

	''' <summary>
	''' A settings data file: the stated Int32 size, the identifier in 16 bytes, then each
	''' field in 64 bytes of UTF-16.
	''' </summary>
	Function DataFile(ByVal extraSize As Integer, ByVal ident As String, ByVal ParamArray fields() As String) As String
		Dim header As New List(Of Byte)(Text.Encoding.ASCII.GetBytes(ident.PadRight(16, ControlChars.NullChar)))
		For Each field As String In fields
			header.AddRange(Text.Encoding.Unicode.GetBytes(field.PadRight(32, ControlChars.NullChar)))
		Next
		header.InsertRange(0, BitConverter.GetBytes(header.Count + extraSize))
		Dim path As String = IO.Path.Combine(NewFolder(), "settings.dat")
		IO.File.WriteAllBytes(path, header.ToArray)
		Return path
	End Function

	Function FindControl(ByVal view As Form, ByVal name As String) As Control
		Return view.Controls.Find(name, True)(0)
	End Function

End Module
