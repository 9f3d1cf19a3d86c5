<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The launcher's jobs, through Model, MainFormPresenter and MainFormView as Program joins them.
''' </summary>
Public Class JobTests

	''' <summary>
	''' xUnit builds a new instance for each test, so each test gets a fresh install folder, with
	''' version A holding all three tools and version B lacking the batch tool.
	''' </summary>
	Private ReadOnly m_install As String = NewFolder()
	Private ReadOnly m_old As String = AddVersion(m_install, "A", "5.10", "FZ-CoreRA.exe", "FZ-RemoteOperator.exe", "CentralizedManager.exe")
	Private ReadOnly m_new As String = AddVersion(m_install, "B", "6.20", "FZ-CoreRA.exe", "FZ-RemoteOperator.exe")

	<Fact>
	Public Sub StartListsTheInstalledVersionsAndRestoresTheSavedChoice()
		' The saved Version is B's folder, which the view must show as selected.
		Dim m As Model = StartModel("[Setting]", "Launguage=English", "[Simulator]", "Dir=" & m_install, "Version=" & m_new)
		Dim view As Form = New MainFormPresenter(m).View
		Dim versions As ComboBox = FindControl(view, "cmbVersion")
		' Entries show Machine, Version and Date from each Version.ini, and sorting first leaves
		' the list order unchecked.
		Assert.Equal({"SIM 5.10 20230201", "SIM 6.20 20230201"}, versions.Items.Cast(Of Object).Select(Function(x) x.ToString()).OrderBy(Function(x) x))
		Assert.Equal(m_new, versions.SelectedItem.DirectoryPath)
		Assert.Equal("Simulator Launcher", view.Text)
	End Sub

	<Fact>
	Public Sub ChoosingAVersionInTheListSelectsIt()
		Dim m As Model = StartModel("[Simulator]", "Dir=" & m_install, "Version=" & m_new)
		Dim versions As ComboBox = FindControl(New MainFormPresenter(m).View, "cmbVersion")
		' Flips between indexes 0 and 1: with B at 1 this selects 0, and the assertion expects
		' that choice to reach the Model as A.
		versions.SelectedIndex = 1 - versions.SelectedIndex
		Assert.Equal(m_old, m.SelectedSimulator.DirectoryPath)
	End Sub

	<Theory>
	<InlineData(MainFormPresenter.TABPAGE.SIM, "FZ-CoreRA.exe")>
	<InlineData(MainFormPresenter.TABPAGE.REMOTE, "FZ-RemoteOperator.exe")>
	<InlineData(MainFormPresenter.TABPAGE.COMPARE, "CentralizedManager.exe")>
	Public Sub RunStartsTheChosenToolInItsVersionFolder(ByVal page As MainFormPresenter.TABPAGE, ByVal tool As String)
		Dim p As New MainFormPresenter(StartModel("[Simulator]", "Dir=" & m_install, "Version=" & m_old))
		p.SelectedPage = page
		Assert.True(p.Run())
		Dim log As String = IO.Path.Combine(m_old, "started.log")
		' The tool runs as its own process, so the test polls for up to 30 seconds for the log
		' line, whose trailing newline shows the write has finished.
		Dim deadline As Date = Now.AddSeconds(30)
		Do Until (IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).EndsWith(vbLf)) OrElse Now > deadline
			Threading.Thread.Sleep(100)
		Loop
		' The line holds the started file name and working directory, proving both the tool chosen
		' by page and the version folder as its directory.
		Assert.Equal(tool & " " & m_old, IO.File.ReadAllText(log).Trim())
	End Sub

	<Theory>
	<InlineData(MainFormPresenter.TABPAGE.SIM, "FZ-CoreRA.exe")>
	<InlineData(MainFormPresenter.TABPAGE.REMOTE, "FZ-RemoteOperator.exe")>
	Public Sub RunFailsAndKeepsTheWindowWhereTheToolIsMissing(ByVal page As MainFormPresenter.TABPAGE, ByVal tool As String)
		' The deletion touches only this test's copy of version A.
		IO.File.Delete(IO.Path.Combine(m_old, tool))
		Dim p As New MainFormPresenter(StartModel("[Simulator]", "Dir=" & m_install, "Version=" & m_old))
		p.SelectedPage = page
		Assert.False(p.Run())
		' A failed run must leave the window open.
		Assert.False(p.View.IsDisposed)
	End Sub

	<Fact>
	Public Sub TheBatchManagementToolIsRefusedWhereItIsMissing()
		Dim m As Model = StartModel("[Simulator]", "Dir=" & m_install, "Version=" & m_new)
		' B was made without the batch tool, so its support flag is off and running it is refused.
		Assert.False(m.SelectedSimulator.SupportCompareTool)
		Assert.False(m.RunCompareTool())
	End Sub

	<Fact>
	Public Sub AProjectFolderGivesItsVersionTitleAndComment()
		Dim m As Model = StartModel("[Simulator]", "Dir=" & m_install)
		' Title and comment come from ProjectName and Comment, and against B (6.20, date 20230201)
		' a project dated 20240101 shares type and major version, giving Like.
		Dim info As IFileVerInfo = m.GetVersionFromProject(Project("SIM 6.20 20240101").Path)
		Assert.Equal({"SIM 6.20 20240101", "Line 1", "Check"}, {info.Version, info.Title, info.Comment})
		Assert.Equal(Compatibility.CompatibleState.Like, Compatibility.GetCompatibleState(New SimInfo(m_new), info))
		' The install folder has no ProjectInfo.ini, so no version is read.
		Assert.Null(m.GetVersionFromProject(m_install))
	End Sub

	<Fact>
	Public Sub ASettingsDataFileGivesItsVersion()
		Dim m As Model = StartModel("[Simulator]", "Dir=" & m_install)
		' The fields SIM, 5.10 and 20230201 join into the same text as version A's, so the match
		' is exact.
		Dim info As IFileVerInfo = m.GetVersionFromFile(DataFile(0, "FZ-SIM.001", "SIM", "5.10", "20230201"))
		Assert.Equal("SIM 5.10 20230201", info.Version)
		Assert.Equal(Compatibility.CompatibleState.Same, Compatibility.GetCompatibleState(New SimInfo(m_old), info))
	End Sub

	<Fact>
	Public Sub ChoosingALanguageRelabelsTheWindow()
		Dim view As Form = New MainFormPresenter(StartModel("[Simulator]", "Dir=" & m_install)).View
		' No language is saved, so the window starts with the Japanese labels.
		Assert.Equal("閉じる", FindControl(view, "btnClose").Text)
		CType(FindControl(view, "cmbLanguage"), ComboBox).SelectedItem = "English"
		Assert.Equal("Close", FindControl(view, "btnClose").Text)
		Assert.Equal("Simulator Launcher", view.Text)
	End Sub

	<Fact>
	Public Sub CloseSavesTheChoicesAndKeepsTheKeysRead()
		' ControllerType is a key this test never changes, and it must survive Close because Flush
		' rewrites every key that was read.
		Dim p As New MainFormPresenter(StartModel("[Simulator]", "Dir=" & m_install, "ControllerType=SIM-X"))
		p.Language = "English"
		p.SelectedVersion = p.InstalledVersions.First(Function(x) x.DirectoryPath = m_new)
		p.Close()
		' A new Model rereads the ini that Close wrote.
		Dim m As New Model
		Assert.Equal("English", m.Language)
		Assert.Equal(m_new, m.SelectedSimulator.DirectoryPath)
		Assert.Equal("SIM-X", m.ControllerType)
		Assert.Equal(2, m.InstalledVersions.Length)
	End Sub

End Class
