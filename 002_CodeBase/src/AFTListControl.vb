''' <summary>
''' Internal contract whose implementers expose two parameterless calls, BindStart and BindEnd.
''' </summary>
Friend Interface AFTListControl

	Sub BindStart()
	Sub BindEnd()

End Interface
