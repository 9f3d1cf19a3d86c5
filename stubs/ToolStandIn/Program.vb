' Stand-in for the three host programs that SimInfo starts from a version's folder (the
' simulator, the remote operation tool and the batch management tool), which are not rebuilt
' here. Copied in under each tool's file name, it appends one line, its own file name and its
' working directory, to started.log in its working directory, and ends.
Module Program

	Sub Main()
		Dim name As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly.Location)
		IO.File.AppendAllText("started.log", name & " " & Environment.CurrentDirectory & Environment.NewLine)
	End Sub

End Module
