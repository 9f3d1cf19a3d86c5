''' <summary>
''' Base of the presenters. It owns the view and refreshes it through RaiseUpdate.
''' </summary>
Public Class PresenterBase

	Private m_view As ViewBase = Nothing

	''' <summary>
	''' 表示するビューを取得する。
	''' </summary>
	Public ReadOnly Property View() As ViewBase
		Get
			Return m_view
		End Get
	End Property

	''' <summary>
	''' ビューを設定し、ビューとプレゼンターを相互に関連付ける。
	''' </summary>
	Protected Sub SetView(ByVal view As ViewBase)
		m_view = view
		view.m_presenter = Me
	End Sub

	''' <summary>
	''' The view redraws the areas named by type. IsSuspend stays True for that call, so the
	''' events raised by the view's own updates are not forwarded back here.
	''' </summary>
	Protected Sub RaiseUpdate(ByVal type As Integer)
		m_view.IsSuspend = True
		Try
			m_view.OnUpdate(Me, type)
		Finally
			m_view.IsSuspend = False
		End Try
	End Sub

End Class
