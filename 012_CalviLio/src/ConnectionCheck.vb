' Returns True unless the eh member of CurrentMessage.DB reports IsServiceStopped.
Imports NMApp
Imports SQLLib

Public Class ConnectionCheck
	Public Shared Function IsConnectionOK() As Boolean
		Return Not DAL.OBJ.CurrentMessage.DB.eh.IsServiceStopped
	End Function
End Class
