Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class NMMachineServices
    Inherits NMService(Of NMMachine)

#Region "Singleton implementation"

    Private Shared _inst As NMMachineServices
    ''' <summary>
    ''' Single shared instance, created on first access.
    ''' </summary>
    Shared ReadOnly Property Inst() As NMMachineServices
        Get
            If _inst Is Nothing Then
                _inst = New NMMachineServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As NMMachine.lProp = NMMachine.Prop
    ''' <summary>
    ''' GetAll sorts machines by Machine_ID and inner-joins each machine's zone and that zone's
    ''' venue, so machines lacking either are left out.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        With sqldata
            .OrderAscending(prop.Machine_ID)
            .InnerJoin(prop.Zone_Parent).InnerJoin(Zone.Prop.Venue_Parent)
        End With
    End Sub

    ''' <summary>
    ''' Uses the same zone and venue inner joins as GetAll, but without ordering.
    ''' </summary>
    Public Function GetmachinesForService() As List(Of NMMachine)
        Dim self As New NMMachine
        self.SqlData.InnerJoin(prop.Zone_Parent).InnerJoin(Zone.Prop.Venue_Parent)
        Return GetListFromQuery(self.SqlData)
    End Function

    ''' <summary>
    ''' The WhereIn compares the given list against the machine's own primary key, with each
    ''' machine's zone inner-joined alongside.
    ''' </summary>
    Public Function GetMachinesFromZonPKs(lst As List(Of Integer)) As Generic.List(Of OBJ.NMMachine)
        Dim self As New OBJ.NMMachine
        self.SqlData.InnerJoin(prop.Zone_Parent).WhereIn(prop.PrimaryKey, lst)
        Return GetListFromQuery(self.SqlData)
    End Function
End Class

End Namespace
