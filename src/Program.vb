''' <summary>
''' Entry point: builds the model and the presenter, then runs the presenter's view.
''' </summary>
Module Program

	<STAThread()> _
	Public Sub Main()

		Application.EnableVisualStyles()

		Dim m As New Model
		Dim p As New MainFormPresenter(m)
		Application.Run(p.View)

	End Sub

End Module
