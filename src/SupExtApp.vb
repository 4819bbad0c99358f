Public Module SupExtApp
	''' <summary>
	''' True when the running CAD is version MinVer or newer (ICADVER, see SupExtEditor.VersionNum).
	''' </summary>
	Public Function Version(ByVal MinVer As Integer) As Boolean
		Return SupExtEditor.VersionNum(SupExtEditor.ActEdt) >= MinVer
	End Function

	''' <summary>
	''' Tells the user that the command needs a newer CAD version.
	''' </summary>
	Public Sub ReqCad()
		SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> This command requires a newer CAD version.", True)
	End Sub
End Module
