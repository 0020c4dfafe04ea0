''' <summary>
''' Confirmation questions asked before a destructive action.
''' </summary>
Public Module NMConfirm
    ''' <summary>
    ''' Asks whether to delete; True only when the user answers Yes.
    ''' </summary>
    Public Function Delete() As Boolean
        Return MsgBox("Are you sure you want to delete?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete") = MsgBoxResult.Yes
    End Function
End Module
