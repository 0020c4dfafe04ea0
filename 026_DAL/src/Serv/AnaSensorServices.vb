' Builds and runs queries for analog sensor rows through the NMService base. Each method starts
' from a fresh AnaSensor's SqlData, or from a join made by GetNewJoin, then adds joins, filters or
' ordering and passes it to GetListFromQuery or PerformActionQuery. One instance is created on
' first use through Inst, and it holds the AnaSensor property descriptors that name the columns
' and relations. Saves from the configuration screen go through SaveWithProplist, which refreshes
' live state from the stored row before writing only the display-configuration properties.
Namespace Serv
Public Class AnaSensorServices : Inherits NMService(Of OBJ.AnaSensor)

    Private Shared _inst As AnaSensorServices
    Private prop As DAL.OBJ.AnaSensor.lProp
    ''' <summary>
    ''' The instance is created on first read and then reused; because the constructor is private,
    ''' this is the only way to get one.
    ''' </summary>
    Public Shared ReadOnly Property Inst As AnaSensorServices
        Get
            If _inst Is Nothing Then _inst = New AnaSensorServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.AnaSensor.Prop
    End Sub

    Public Function GetallByNamewithCategory() As List(Of OBJ.AnaSensor)
        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            ' Ordering set inside this With applies to the joined category, so results sort by
            ' category name first and by sensor name within each category.
            With .InnerJoin(prop.SensorCategory_Parent)
                .OrderAscending(OBJ.SensorCategory.Prop.CategoryName)
            End With
            .OrderAscending(prop.SensorName)
        End With
        Return GetListFromQuery(ansers.SqlData)

    End Function

    Public Function GetAnaSensorsFromCatpks(lst As List(Of Integer))
        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            ' The id list is matched against the sensor's own primary key, not a category key.
            .InnerJoin(prop.SensorCategory_Parent) _
                .WhereIn(prop.PrimaryKey, lst)
        End With

        Return GetListFromQuery(ansers.SqlData)

    End Function

    Public Sub SetallNoService()

        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            ' No Where is added, so the update sets ErrorShort to NoService on every analog sensor
            ' row.
            .AddUpdate(prop.ErrorShort, NMApp.Sensors.SensorError.NoService)
        End With
        PerformActionQuery(ansers.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.UpdateQuery)
    End Sub

    ''' <summary>
    ''' Uses the same joins as the non-generic overload below, but the query is typed for t so rows
    ''' load as the derived sensor type.
    ''' </summary>
    Public Function GetAnaSensorsandcategory(Of t As {DAL.OBJ.AnaSensor, New})() As List(Of t)
        Dim jinfo = GetNewJoin(Of t)()
        With jinfo
            .InnerJoin(prop.SensorBaseUnit_Parent)
            .InnerJoin(prop.SensorCategory_Parent) _
            .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent).InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
        End With
        Return GetListFromQuery(jinfo.GetMe)

    End Function

    Public Function GetAnaSensorsandcategory() As List(Of OBJ.AnaSensor)
        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            .InnerJoin(prop.SensorBaseUnit_Parent)
            .InnerJoin(prop.SensorCategory_Parent) _
                .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent).InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
        End With
        Return GetListFromQuery(ansers.SqlData)

    End Function

    Public Function GetAnaSensorsandcategoryandConnection() As List(Of OBJ.AnaSensor)
        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            ' Joins the category through zone sequence to zone, and the base unit to its
            ' connection, so each sensor carries both its location chain and its connection.
            .InnerJoin(prop.SensorCategory_Parent) _
                .InnerJoin(OBJ.SensorCategory.Prop.ZoneSequence_Parent).InnerJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
            .InnerJoin(prop.SensorBaseUnit_Parent) _
                .InnerJoin(OBJ.SensorBaseUnit.Prop.NMConnection_Parent)
        End With
        Return GetListFromQuery(ansers.SqlData)

    End Function
    ''' <summary>
    ''' Adds to the query passed in the base unit with its connection, and the category.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.SensorBaseUnit_Parent).InnerJoin(OBJ.SensorBaseUnit.Prop.NMConnection_Parent)
            .InnerJoin(prop.SensorCategory_Parent)
            .InnerJoin(prop.SensorBaseUnit_Parent)

        End With
    End Sub

    ''' <summary>
    ''' Runs the bare query with no joins or filters, returning every sensor without related
    ''' objects.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.AnaSensor)
        Dim pr = New OBJ.AnaSensor
        With pr.SqlData
        End With
        Return GetListFromQuery(pr.SqlData)
    End Function
    Public Function GetAnaSensors(sc As OBJ.SensorCategory) As List(Of OBJ.AnaSensor)
        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            .InnerJoin(prop.SensorBaseUnit_Parent).InnerJoin(OBJ.SensorBaseUnit.Prop.NMConnection_Parent)
            .InnerJoin(prop.SensorCategory_Parent).Where(prop.PrimaryKey, sc.PrimaryKey)
            .InnerJoin(prop.SensorBaseUnit_Parent)
        End With
        Return GetListFromQuery(ansers.SqlData)
    End Function

    Public Function GetAnaSensors(nm As OBJ.NMConnection) As List(Of OBJ.AnaSensor)

        Dim ansers = New OBJ.AnaSensor
        With ansers.SqlData
            ' Sensors are selected where their base unit's connection matches nm.
            .InnerJoin(prop.SensorBaseUnit_Parent).Where(OBJ.SensorBaseUnit.Prop.NMConnection_Parent, nm)
        End With
        Return GetListFromQuery(ansers.SqlData)
    End Function

    Public Overrides Function SaveObject(obj As OBJ.AnaSensor) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

    Public Function SaveWithProplist(ansSave As OBJ.AnaSensor) As Boolean
        'must detect for Analog CME change.
        If Not ansSave.IsNew Then
            ' For an existing sensor the stored row is read again, and its CurrentLevel replaces
            ' the edited object's value before SetAlarmstate evaluates the alarm state; new
            ' sensors skip both steps.
            Dim ansSensor = GetOneByPk(CInt(ansSave.PrimaryKey))
            If ansSensor IsNot Nothing Then ansSave.CurrentLevel = ansSensor.CurrentLevel
            ansSave.SetAlarmstate()
        End If
        ' Only the properties listed in DisplayConfigPropList are written.
        Return SaveObjectwithProps(ansSave, OBJ.AnaSensor.DisplayConfigPropList)
    End Function

End Class
End Namespace
