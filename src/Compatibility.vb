''' <summary>
''' How well an installed simulator version fits the version of a file or project.
''' </summary>
Public Class Compatibility

	Public Enum CompatibleState

		Same
		[Like]
		Compatible
		NotCompatible

	End Enum

	''' <summary>
	''' Same: equal versions. Like: same controller type and major version, another minor
	''' version. Compatible: the simulator's major version is not lower, compared as text.
	''' </summary>
	Public Shared Function GetCompatibleState(ByVal sim As SimInfo, ByVal file As IFileVerInfo) As CompatibleState

		If sim.Version = file.Version Then
			Return CompatibleState.Same
		ElseIf sim.CompatibilityIdent = file.CompatibilityIdent Then
			Return CompatibleState.Like
		ElseIf sim.MajorVersion >= file.MajorVersion Then
			Return CompatibleState.Compatible
		End If

		Return CompatibleState.NotCompatible

	End Function

End Class
