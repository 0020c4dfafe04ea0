' Stands in for IMemberMachineInfo when no member record is available. Every identifier returns an
' empty string, and ErrorStatus carries the reason, "Member not found" unless SetError replaces
' it.
Imports CompAPI.Database.LogicObjects
Namespace Database.LogicObjects


    Public Class Blankmm
        Implements IMemberMachineInfo
        Private _serr As String = "Member not found"
        ''' <summary>
        ''' Replaces the default error text, which ErrorStatus then returns.
        ''' </summary>
        Friend Sub SetError(serr As String)
            _serr = serr
        End Sub
        Public ReadOnly Property MemberId As String Implements IMemberMachineInfo.MemberId
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Not part of IMemberMachineInfo, so callers holding only the interface cannot see it.
        ''' </summary>
        Public ReadOnly Property MemberName As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property MachineId As String Implements IMemberMachineInfo.MachineId
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property ErrorStatus As String Implements IMemberMachineInfo.ErrorStatus
            Get
                Return _serr
            End Get
        End Property


    End Class

End Namespace
