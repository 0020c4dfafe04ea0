' Service for analogue sensor rows. Each query builds a JoinInfo from a fresh AnaSensor's SqlData,
' adds joins to the base unit, category, zone sequence, zone or connection, then passes it to the
' inherited GetListFromQuery. The one shared instance comes from Inst. The prop field holds the
' AnaSensor property descriptors that every join, filter and update names. AddToGetAll supplies
' the default joins for the base class's get-all calls. SaveWithProplist merges the stored
' CurrentLevel into the sensor before a partial save.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

Public Class AnaSensorSv : Inherits NMService(Of AnaSensor)
    Private Shared [_inst] As AnaSensorSv
    Dim prop As AnaSensor.XProp = DAL.OBJ.AnaSensor.Prop

    ''' <summary>
    ''' The instance is created on the first read of this property and then reused. Because the
    ''' constructor is private, callers have to go through Inst.
    ''' </summary>
    Public Shared ReadOnly Property [Inst]() As AnaSensorSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New AnaSensorSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' The category join carries its own ascending order on CategoryName, and the sensor query adds
    ''' SensorName after it. The intent is that sensors come back grouped by category name and then
    ''' sorted by sensor name within each group. An inner join is used, so sensors with no category
    ''' are left out.
    ''' </summary>
    Function GetallByNamewithCategory() As List(Of AnaSensor)
        Dim sc As New OBJ.AnaSensor
        Dim sqld As JoinInfo = sc.SqlData
        With sqld.InnerJoin(prop.SensorCategory_Parent)
            .OrderAscending(OBJ.SensorCategory.Prop.CategoryName)
        End With
        sqld.OrderAscending(prop.SensorName)
        Return Me.GetListFromQuery(sc.SqlData)

    End Function

    ''' <summary>
    ''' The WhereIn is added through the object returned by the category InnerJoin, not on the root
    ''' query. The key comparison is therefore made in that join's scope against the list passed in.
    ''' The function has no declared return type, so callers receive Object.
    ''' </summary>
    Public Function GetAnaSensorsFromCatpks(lst As List(Of Integer))
        Dim anas As New AnaSensor
        With anas.SqlData
            With .InnerJoin(prop.SensorCategory_Parent)
                .WhereIn(prop.PrimaryKey, lst)
            End With
            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    ''' <summary>
    ''' No Where is added before the update. ErrorShort is set to notinservice on every AnaSensor
    ''' row.
    ''' </summary>
    Public Sub SetallNoService()
        Dim ana As New AnaSensor
        With ana.SqlData
            .AddUpdate(prop.ErrorShort, NMApp.Sensors.SensorError.notinservice)
            PerformActionQuery(ana.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)

        End With

    End Sub
    ''' <summary>
    ''' This is the generic twin of the parameterless overload. It builds the query with
    ''' GetNewJoin(Of T) so the rows come back as the derived type T. The same base unit and
    ''' category → zone sequence → zone chain of inner joins drops any sensor that is missing a
    ''' link.
    ''' </summary>
    Function GetAnaSensorsandcategory(Of T As {New, AnaSensor})() As List(Of T)

        With GetNewJoin(Of T)()
            .InnerJoin(prop.SensorBaseUnit_Parent)
            With .InnerJoin(prop.SensorCategory_Parent)
                With .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent)
                    .InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
                End With
            End With
            Return Me.GetListFromQuery(.GetMe)
        End With
    End Function
    Function GetAnaSensorsandcategory() As List(Of AnaSensor)

        Dim anas As New AnaSensor
        With anas.SqlData

            .InnerJoin(prop.SensorBaseUnit_Parent)
            With .InnerJoin(prop.SensorCategory_Parent)
                With .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent)
                    .InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
                End With
            End With
            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    ''' <summary>
    ''' Like GetAnaSensorsandcategory, but the base unit join is nested with its NMConnection
    ''' parent. Sensors whose base unit has no connection are excluded by the inner join.
    ''' </summary>
    Function GetAnaSensorsandcategoryandConnection() As List(Of AnaSensor)

        Dim anas As New AnaSensor
        With anas.SqlData
            With .InnerJoin(prop.SensorCategory_Parent)
                With .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent)
                    .InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
                End With
            End With
            With .InnerJoin(prop.SensorBaseUnit_Parent)
                .InnerJoin(OBJ.SensorBaseUnit.Prop.NMConnection_Parent)

            End With
            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    ''' <summary>
    ''' The base class calls this to add default joins to its get-all queries. Here it adds base
    ''' unit with connection, plus category, all as inner joins. Sensors missing any of these links
    ''' will not appear in get-all results.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc

        With sqldata
            With .InnerJoin(prop.SensorBaseUnit_Parent)
                .InnerJoin(SensorBaseUnit.Prop.NMConnection_Parent)
            End With
            With .InnerJoin(prop.SensorCategory_Parent)

            End With
            .InnerJoin(prop.SensorBaseUnit_Parent)

        End With
    End Sub
    Function SampleFunction() As List(Of AnaSensor)

        Dim anas As New AnaSensor
        With anas.SqlData

            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    Function GetAnaSensors(sc As SensorCategory) As List(Of AnaSensor)
        Dim anas As New AnaSensor
        With anas.SqlData
            With .InnerJoin(prop.SensorBaseUnit_Parent)
                .InnerJoin(SensorBaseUnit.Prop.NMConnection_Parent)
            End With
            With .InnerJoin(prop.SensorCategory_Parent)
                .Where(prop.PrimaryKey, sc.PrimaryKey)
            End With
            With .InnerJoin(prop.SensorBaseUnit_Parent)
            End With

            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    Function GetAnaSensors(nm As NMConnection) As List(Of AnaSensor)
        Dim anas As New AnaSensor
        With anas.SqlData
            With .InnerJoin(prop.SensorBaseUnit_Parent)
                .Where(SensorBaseUnit.Prop.NMConnection_Parent, nm)

            End With

            Return Me.GetListFromQuery(anas.SqlData)
        End With
    End Function
    Overrides Function SaveObject(ByVal obj As AnaSensor) As Boolean
        Return MyBase.SaveObject(obj)
    End Function
    ''' <summary>
    ''' For an existing sensor, CurrentLevel is copied from the database row before SetAlarmstate
    ''' runs. This way the alarm state is worked out from the stored level, not from whatever the
    ''' caller's copy holds. New sensors skip both steps. Only the properties in
    ''' DisplayConfigPropList are then written.
    ''' </summary>
    Public Function SaveWithProplist(ansSave As AnaSensor) As Boolean

        If Not ansSave.IsNew Then
            Dim dbvers As AnaSensor = Me.GetOneByPk(ansSave.PrimaryKey)
            If Not dbvers Is Nothing Then
                ansSave.CurrentLevel = dbvers.CurrentLevel
            End If
            ansSave.SetAlarmstate()
        End If

        Return MyBase.SaveObjectwithProps(ansSave, AnaSensor.DisplayConfigPropList)

    End Function
End Class
End Namespace
