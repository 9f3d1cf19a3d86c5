' Enums for the tabs, the settings-source kinds and the view-refresh flags used by the main form
' presenter.
Partial Public Class MainFormPresenter

	Public Enum TABPAGE

		SIM
		REMOTE
		COMPARE
		SETTING

	End Enum

	Public Enum FILETYPE

		PROJECT = 0
		FILE

	End Enum

	<FlagsAttribute()> _
	Public Enum UPDATE_TYPE

		MAIN = &H1
		SETTING = &H2
		TOOL = &H4
		LABEL = &H10

		ALL = -1

	End Enum

End Class
