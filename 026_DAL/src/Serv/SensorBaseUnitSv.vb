' Service for sensor base units. Reads are built either from a fresh SensorBaseUnit's SqlData or
' from GetNewJoin, and each one inner-joins the NMConnection parent. Lookups filter through that
' join on the connection's PrimaryKey. All results come back through the inherited
' GetListFromQuery.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

Public Class SensorBaseUnitSv : Inherits NMService(Of SensorBaseUnit)
    Private Shared [_inst] As SensorBaseUnitSv
    Dim prop As SensorBaseUnit.XProp = DAL.OBJ.SensorBaseUnit.Prop

    Public Shared ReadOnly Property [Inst]() As SensorBaseUnitSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SensorBaseUnitSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    Function SampleFunction() As List(Of SensorBaseUnit)
        Dim sbu As New SensorBaseUnit
        With sbu.SqlData
            Return Me.GetListFromQuery(sbu.SqlData)
        End With
    End Function
    ''' <summary>
    ''' Runs the same connection-filtered query as GetAllFomNMcon. It returns only the first match,
    ''' or Nothing when no unit belongs to the connection.
    ''' </summary>
    Function GetSensorBaseUnit(ByVal nmcon As NMConnection) As SensorBaseUnit
        Dim bu As New SensorBaseUnit
        With bu.SqlData
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmcon.PrimaryKey)
            End With
            Dim lst As List(Of SensorBaseUnit) = Me.GetListFromQuery(bu.SqlData)
            If lst.Count > 0 Then
                Return lst.Item(0)
            Else
                Return Nothing
            End If

        End With
    End Function
    Public Function GetAllFomNMcon(nmcon As NMConnection) As List(Of SensorBaseUnit)
        Dim sq As JoinInfo = Me.GetNewJoin
        With sq.InnerJoin(prop.NMConnection_Parent)
            .Where(prop.PrimaryKey, nmcon.PrimaryKey)
        End With
        Return Me.GetListFromQuery(sq.GetMe)


    End Function
    ''' <summary>
    ''' No filter is applied, so every base unit is returned. The inner join still excludes units
    ''' that have no NMConnection parent.
    ''' </summary>
    Public Function GetNmconParents() As List(Of SensorBaseUnit)
        Dim sq As JoinInfo = Me.GetNewJoin
        With sq.InnerJoin(prop.NMConnection_Parent)
        End With
        Return Me.GetListFromQuery(sq.GetMe)

    End Function

End Class

End Namespace
