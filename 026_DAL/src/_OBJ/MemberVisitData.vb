' Maps one row of the MemberVisitDatas table, keyed by MemberVisitData_ID, to a member visit
' record, and gives the class its own database helper. Property getters and setters read and write
' values by column name through GetPropertyvalue and Setvalue, and the shared lProp holder names
' the same columns for building queries. The nested DBF builds its queries through BaseDBFGen,
' which uses the registry-configured BPNMService. The Save methods and CreatNewandsave all write
' through the shared DB instance.
Imports SQLLib.ObjectBased
Imports SQLLib
Imports DAL.Serv
Namespace OBJ

''' <summary>
''' Holds information about a member visit to the group
''' </summary>  
Public Class MemberVisitData
    Inherits BPDRObject
    Public Sub New()
        MyBase.New()
    End Sub

    Private Shared _dbf As DBF
    Public Shared ReadOnly Property DB() As DBF
        Get
            ' Created on first use and then shared by every MemberVisitData instance.
            If _dbf Is Nothing Then
                _dbf = New DBF()
            End If
            Return _dbf
        End Get
    End Property
 
    Public Sub SaveParamProps(ByVal ParamArray sprops() As Bpobject.BuilderProp)
        ' Passes the given properties to DB.SaveObject with Nothing as the third argument;
        ' SaveProps does the same for any enumerable.
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    Public Sub SaveProps(sprops As IEnumerable(Of Bpobject.BuilderProp))
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    Public Sub SaveoneProperty(sprop As Bpobject.BuilderProp)
        DB.SaveOneproperty(Me, sprop)
    End Sub
    Public Sub SaveMe()
        DB.SaveObject(Me)
    End Sub
        'this is a utility class to execute the sql
        Public Class DBF
        Inherits BaseDBFGen(Of MemberVisitData)

        Public Function SampleSelecttDictionary(Of t As {New, MemberVisitData})() As Dictionary(Of Object, t)
            ' No conditions are added to the new select query before it runs.
            Dim sql = GetNewSelectquery()
            With sql
                'add where paramters here
                'some other stuff like top etc.
                Return GetDictFromQuery(Of t)(.GetMe, Nothing)

            End With

        End Function
        Public Sub SampleDelete()
            Dim sql = GetNewDeletequery()
            'add stuff like where commands here
            srv.ExecuteCommand(sql.GetComand)
            sql = Nothing
        End Sub
        Public Sub SampleUpdate()
            Dim sql = GetNewUpdatequery()

            'add  where commands and newvalue commands here
            srv.ExecuteCommand(sql.GetComand)

            sql = Nothing
        End Sub
        ''' <summary>
        ''' Returns visits with VisitTime from starttime to endtime inclusive. When lst is given,
        ''' only those member groups are kept; when lst is Nothing, no group filter is applied.
        ''' </summary>
        Public Function GetVisits(Of t As {New, MemberVisitData})(starttime As Date, endtime As Date, Optional lst As List(Of Integer) = Nothing) As Dictionary(Of Object, t)
            Dim sql = GetNewSelectquery()
            With sql

                .WhereGreaterOrEqual(Prop.VisitTime, starttime, False)
                .WhereLessorEqual(Prop.VisitTime, endtime, False)
                If lst IsNot Nothing Then
                    .Wherein(Prop.MemberGroup_ID, lst, False, False)
                End If
                Return GetDictFromQuery(Of t)(.GetMe, Nothing)

            End With

        End Function
        End Class
    'this is a class to hold the properties.
    Public Class lProp
        Inherits Bpobject.BPHolder
        Public Memberid As Bpobject.BuilderProp
        Public VisitTime As Bpobject.BuilderProp
        Public MemberName As Bpobject.BuilderProp
        Public MachineId As Bpobject.BuilderProp
        Public MemberGroup_ID As Bpobject.BuilderProp

        ''' <summary>
        ''' The names given here must match the strings the properties below pass to
        ''' GetPropertyvalue and Setvalue; otherwise queries and values refer to different columns.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(MemberVisitData))
            Memberid = New Bpobject.BuilderProp("Memberid")
            VisitTime = New Bpobject.BuilderProp("VisitTime")
            MemberName = New Bpobject.BuilderProp("MemberName")
            MachineId = New Bpobject.BuilderProp("MachineId")
            MemberGroup_ID = New Bpobject.BuilderProp("MemberGroup_ID")
        End Sub
    End Class
    'this is here to get the name of the table and the primary key
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MemberVisitDatas"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MemberVisitData_ID"
        End Get
    End Property

    'this is boilerplate
    Public Overrides Function GetNewBPholder() As Bpobject.BPHolder
        ' Returns a new holder each time, separate from the shared Prop instance.
        Return New lProp()
    End Function

    'a shared reference to the property holder
    Private Shared _Prop As lProp

    Public Shared ReadOnly Property Prop() As lProp
        Get
            ' Built lazily on first access and reused afterwards.
            If _Prop Is Nothing Then
                _Prop = New lProp()
            End If

            Return _Prop

        End Get
    End Property

    Public Overridable Property Memberid() As Integer

        Get
            ' If GetPropertyvalue returns Nothing, CType gives 0, the Integer default.
            Return CType(GetPropertyvalue(Nothing, "Memberid"), Integer)

        End Get
        Set(ByVal value As Integer)
            Setvalue(value, "Memberid")
        End Set
    End Property
    Public Overridable Property VisitTime() As Date

        Get
            ' A Nothing value converts to the default Date.
            Return CType(GetPropertyvalue(Nothing, "VisitTime"), Date)

        End Get
        Set(ByVal value As Date)
            Setvalue(value, "VisitTime")
        End Set
    End Property
    Public Overridable Property MemberName() As String

        Get
            Return CType(GetPropertyvalue(Nothing, "MemberName"), String)

        End Get
        Set(ByVal value As String)
            Setvalue(value, "MemberName")
        End Set
    End Property


    Public Overridable Property MachineId() As String
        Get
            Return CType(GetPropertyvalue(Nothing, "MachineId"), String)

        End Get
        Set(ByVal value As String)
            Setvalue(value, "MachineId")
        End Set
    End Property

    Public Overridable Property MemberGroup_ID() As Integer
        Get
            Return CType(GetPropertyvalue(Nothing, "MemberGroup_ID"), Integer)

        End Get
        Set(ByVal value As Integer)
            Setvalue(value, "MemberGroup_ID")
        End Set
    End Property
    ''' <summary>
    ''' Copies the sender details and receive time from a message into a new visit and saves it at
    ''' once. CType throws if cm.Memberid cannot become an Integer.
    ''' </summary>
    Public Shared Sub CreatNewandsave(cm As CurrentMessage)
        Dim mvd As New MemberVisitData()
        mvd.MemberGroup_ID = cm.MemberGroupId
        mvd.MemberName = cm.MemberName
        mvd.Memberid = CType(cm.Memberid, Integer)
        mvd.VisitTime = cm.Time_Received
        mvd.MachineId = cm.MsgMachineId
        mvd.SaveMe()
    End Sub

End Class
End Namespace
