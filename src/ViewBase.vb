''' <summary>
''' Base of the views: a form that knows its presenter and redraws itself in OnUpdate.
''' </summary>
Public Class ViewBase
	Inherits Form

	Friend m_presenter As PresenterBase = Nothing
	Private m_isSuspend As Boolean = True

	''' <summary>
	''' True while the presenter updates the view, so event handlers ignore the changes. It
	''' starts True, as the designer's own settings raise events before a presenter is set.
	''' </summary>
	Public Property IsSuspend() As Boolean
		Get
			Return m_isSuspend
		End Get
		Set(ByVal value As Boolean)
			m_isSuspend = value
		End Set
	End Property

	''' <summary>
	''' 表示を更新する。type は更新する領域のビットの組み合わせ。
	''' </summary>
	Public Overridable Sub OnUpdate(ByVal sender As Object, ByVal type As Integer)
	End Sub

End Class
