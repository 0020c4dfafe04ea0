' Holds the registration contract and a factory method that returns the OldRegistration singleton
' as that contract.
Namespace RegApp

    Public Interface IRegistration
        Sub Init()
        Function ClientCheckRegistration(ByVal bisstartup As Boolean) As IIconMessage
    End Interface
    Public Class Registration


        ''' <summary>
        ''' Callers get their IRegistration only through this method, so choosing another
        ''' implementation means changing only this line.
        ''' </summary>
        Public Shared Function GetReg() As IRegistration
            GetReg = OldRegistration.Inst
        End Function


    End Class
End Namespace
