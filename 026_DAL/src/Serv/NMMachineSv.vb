' Singleton data service for NMMachine rows that loads each machine with its zone and that zone's
' venue through inner joins. The join hook also orders by machine ID. The service query repeats
' the same joins without ordering, and the zone lookup filters by a list of keys inside the zone
' join.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class NMMachineSv
  Inherits NMService(Of NMMachine)


#Region "singleton"

  Private Shared _inst As NMMachineSv
  Public Shared ReadOnly Property Inst() As NMMachineSv
    Get
      If _inst Is Nothing Then _inst = New NMMachineSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As NMMachine.XProp = NMMachine.Prop

#End Region

  ''' <summary>
  ''' Inner joins drop any machine that lacks a zone, or whose zone lacks a venue.
  ''' </summary>
  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)


    With sqldata
      .OrderAscending(prop.Machine_ID)

      With .InnerJoin(prop.Zone_Parent)
        .InnerJoin(Zone.Prop.Venue_Parent)

      End With
    End With
  End Sub

  Public Function GetmachinesForService() As List(Of NMMachine)

    Dim mach As New NMMachine
    With mach.SqlData
      With .InnerJoin(prop.Zone_Parent)
        .InnerJoin(Zone.Prop.Venue_Parent)

      End With
    End With
    Return GetListFromQuery(mach.SqlData)
  End Function
  ''' <summary>
  ''' The WhereIn is issued on the zone join rather than the root query, and the inner join excludes
  ''' machines without a zone either way.
  ''' </summary>
  Public Function GetMachinesFromZonPKs(lst As List(Of Integer)) As List(Of NMMachine)
    Dim mc As New NMMachine
    With mc.SqlData
      With .InnerJoin(prop.Zone_Parent)
        .WhereIn(prop.PrimaryKey, lst)
      End With

    End With
    Return GetListFromQuery(mc.SqlData)
  End Function
End Class
End Namespace
