' Singleton data service for ScheduleCycle rows that adds no queries of its own. The instance is
' created on first access of Inst and reused afterwards, and its join hook leaves the base query
' unchanged.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class ScheduleCycleSv
    Inherits NMService(Of ScheduleCycle)


#Region "singleton"

    Private Shared _inst As ScheduleCycleSv
    Public Shared ReadOnly Property Inst() As ScheduleCycleSv
        Get
            If _inst Is Nothing Then _inst = New ScheduleCycleSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Private prop As ScheduleCycle.XProp = ScheduleCycle.Prop

#End Region

#Region "temporary"

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        'this may be used to add joins and other things

    End Sub
#End Region

End Class
End Namespace
