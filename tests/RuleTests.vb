''' <summary>
''' The rules that the jobs rest on: the ini file, compatibility, and reading versions.
''' </summary>
Public Class RuleTests

	<Fact>
	Public Sub IniFileGivesDefaultsAndKeepsTheKeysItReadAcrossAFlush()
		Dim path As String = IO.Path.Combine(NewFolder(), "a.ini")
		' The spaces around '=' must be trimmed by the reader.
		WriteUnicode(path, "[Simulator]", "Dir = /opt/sim", "ControllerType=X")
		Dim ini As New IniFile(path, Text.Encoding.Unicode)
		' Section and key are given in other cases to show that matching ignores case.
		Assert.Equal("/opt/sim", ini.GetString("simulator", "DIR", ""))
		Assert.Equal("none", ini.GetString("Simulator", "Version", "none"))
		' A missing section, not only a missing key, falls back to the default.
		Assert.Equal("none", ini.GetString("Setting", "Launguage", "none"))
		ini.SetString("Simulator", "Version", "B")
		ini.Flush()
		ini = New IniFile(path, Text.Encoding.Unicode)
		' After Flush and a fresh read, the keys from the file sit beside the one set in memory.
		Assert.Equal({"/opt/sim", "X", "B"}, {ini.GetString("Simulator", "Dir", ""), ini.GetString("Simulator", "ControllerType", ""), ini.GetString("Simulator", "Version", "")})
	End Sub

	<Fact>
	Public Sub CompatibilityIsSameThenLikeThenANotLowerMajorVersionAsText()
		Dim install As String = NewFolder()
		Dim sim As New SimInfo(AddVersion(install, "A", "6.20"))
		Assert.Equal(Compatibility.CompatibleState.Same, Compatibility.GetCompatibleState(sim, Project("SIM 6.20 20230201")))
		' Same type and major 6.20 but another date gives Like, "6.20" >= "5.10" gives Compatible,
		' and "6.20" < "7.00" gives NotCompatible.
		Assert.Equal(Compatibility.CompatibleState.Like, Compatibility.GetCompatibleState(sim, Project("SIM 6.20 20240101")))
		Assert.Equal(Compatibility.CompatibleState.Compatible, Compatibility.GetCompatibleState(sim, Project("SIM 5.10 20230201")))
		Assert.Equal(Compatibility.CompatibleState.NotCompatible, Compatibility.GetCompatibleState(sim, Project("SIM 7.00 20230201")))
		Dim ten As New SimInfo(AddVersion(install, "B", "10.00"))
		' Compared as text, "10.00" sorts before "9.00" since '1' < '9', so the higher number
		' counts as lower and the result is NotCompatible.
		Assert.Equal(Compatibility.CompatibleState.NotCompatible, Compatibility.GetCompatibleState(ten, Project("SIM 9.00 20230201")))
	End Sub

	<Fact>
	Public Sub ProjectVersionSplitsIntoTypeMajorAndMinorAndNeedsThreeParts()
		Dim info As ProjectInfo = Project("A B C D")
		' The first word is the type, the last is the minor version, and all between is the major
		' version.
		Assert.Equal({"A", "B C", "D"}, {info.ControllerType, info.MajorVersion, info.MinorVersion})
		' Two words are too few, so no ProjectInfo is made.
		Assert.Null(Project("A B"))
	End Sub

	<Fact>
	Public Sub DataFileNeedsItsIdentifierAndTheWholeHeader()
		Using stream As IO.Stream = IO.File.OpenRead(DataFile(0, "FZ-SIM.001", "SIM", "5.10", "20230201"))
			' 16 identifier bytes plus three fields of 32 UTF-16 characters at 2 bytes each: 16 +
			' 3 × 64 = 208.
			Assert.Equal(208, New DataBlock(stream).HeaderSize)
		End Using
		Assert.Null(FileInfo.CreateFileInfo(DataFile(0, "XX-SIM.001", "SIM", "5.10", "20230201")))
		' A stated size one byte larger than the bytes present makes the header read fall short,
		' and no FileInfo is made.
		Assert.Null(FileInfo.CreateFileInfo(DataFile(1, "FZ-SIM.001", "SIM", "5.10", "20230201")))
		Dim shortHeader As FileInfo = FileInfo.CreateFileInfo(DataFile(0, "FZ-SIM.001", "SIM", "5.10"))
		' With the third field missing the header is still read, but all three parts come out
		' empty.
		Assert.Equal({"", "", ""}, {shortHeader.ControllerType, shortHeader.MajorVersion, shortHeader.MinorVersion})
	End Sub

End Class
