' Gives access to schedule cycle rows with the base service behaviour and an empty get-all hook;
' ScheduledEventServices saves and deletes cycles through Inst.
Namespace Serv
Public Class ScheduleCycleServices : Inherits NMService(Of OBJ.ScheduleCycle)

    Private Shared _inst As ScheduleCycleServices
    Private prop As DAL.OBJ.ScheduleCycle.lProp
    Public Shared ReadOnly Property Inst As ScheduleCycleServices
        Get
            If _inst Is Nothing Then _inst = New ScheduleCycleServices
            Return _inst
        End Get
    End Property
    Private Sub New()

        prop = OBJ.ScheduleCycle.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

End Class
End Namespace
