Imports NMApp

Namespace EditEnabling


Public Class EditingEnables
	''' <summary>
	''' enable when ready with user check if needed
	''' </summary>
	Public CheckBeforeEditLevel As AccessLevels = AccessLevels.writeReports
	''' <summary>
	''' editing enabled after check if cehkbefore in editlevel range
	''' </summary>
	Public EnableButtonsLevel As AccessLevels = AccessLevels.SignedOnWrite
	''' <summary>
	''' A check type counts only once added through Addcheck. Adding it twice changes nothing for
	''' ShouldCheckUser.
	''' </summary>
	Private _checklist As New List(Of EditCheckType)
	''' <summary>
	''' set in development users are
	''' </summary>
	Public SignonAccessEditingLevel As AccessLevels = AccessLevels.sw_dateTime
	Public Sub Addcheck(ec As EditCheckType)
		_checklist.Add(ec)
	End Sub
	Public Function ShouldCheckUser(ec As EditCheckType) As Boolean
		Return _checklist.Contains(ec)
	End Function
End Class

End Namespace
