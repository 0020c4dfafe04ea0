' Loads SensorBaseUnit rows through the shared NMService query helpers. Each method builds a
' JoinInfo, adds joins or filters, and passes it to GetListFromQuery. Inst creates a single
' instance on first access and reuses it. The prop field holds the column descriptors that the
' filters refer to.
Imports DORMERIX.Utilities
Namespace Serv
Public Class SensorBaseUnitServices
    Inherits NMService(Of OBJ.SensorBaseUnit)
    Private Shared _inst As SensorBaseUnitServices

    Public Shared ReadOnly Property Inst() As SensorBaseUnitServices
        Get
            If _inst Is Nothing Then
                _inst = New SensorBaseUnitServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.SensorBaseUnit.lProp
    Private Sub New()
        prop = OBJ.SensorBaseUnit.Prop
    End Sub

    Function SampleFunction() As List(Of OBJ.SensorBaseUnit)
        Dim dataobj As OBJ.SensorBaseUnit = New OBJ.SensorBaseUnit()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = dataobj.SqlData
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetSensorBaseUnit(ByVal nmcon As OBJ.NMConnection) As OBJ.SensorBaseUnit
        Dim dataobj As OBJ.SensorBaseUnit = New OBJ.SensorBaseUnit
        ' Inner-joins the NMConnection parent and filters that join on prop.PrimaryKey equal to
        ' the connection's key. Units without a parent drop out. Only the first match is returned,
        ' or Nothing when the list is empty.
        dataobj.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmcon.PrimaryKey)
        Dim lst As List(Of OBJ.SensorBaseUnit) = Me.GetListFromQuery(dataobj.SqlData)
        If lst.Count > 0 Then Return lst(0)
        Return Nothing
    End Function

    Function GetAllFomNMcon(ByVal nmcon As OBJ.NMConnection) As List(Of OBJ.SensorBaseUnit)
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        ' Same filter as GetSensorBaseUnit, but it starts from GetNewJoin and returns every match
        ' instead of the first.
        sqldata.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmcon.PrimaryKey)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Function GetNmconParents() As List(Of OBJ.SensorBaseUnit)
        Dim sqldata As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        ' Only the inner join is added, with no filter, so the list holds each unit that has an
        ' NMConnection parent.
        sqldata.InnerJoin(prop.NMConnection_Parent)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

End Class
End Namespace
