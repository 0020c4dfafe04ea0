Imports System.Runtime.CompilerServices
Imports DAL.OBJ

''' <summary>
''' The close-call rule CancelCall reads for a call without a loaded cancel point.
''' </summary>
Friend Module CurrentMessageClose
    ''' <summary>
    ''' True when the call names a cancel point (CMCancel_ID) whose rules could not be loaded: who may
    ''' close it is then unknown, so closing needs a user's login (frmLoginCancel) before the reason.
    ''' </summary>
    <Extension()>
    Friend Function RequiresCloseAuthority(ByVal cm As CurrentMessage) As Boolean
        Return cm.CMCancel_ID <> 0 AndAlso cm.CMCancel_Parent Is Nothing
    End Function
End Module
