' Holds attendant-performance report settings on top of ReportInfo, saves a subset of them to an
' XML file and reads them back. PersistInfoSXML is the flat shape that gets serialised. Serialise
' copies five settings into it and writes it to the registry's serial data path, and Deserialise
' reads that file and rebuilds an RPersistInfo through GetriPersist. Saving to the database is
' separate and goes through SaveMe.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports NMApp.Reports
Imports NMApp.NmAPPX.Reports

Namespace ERLX
    Public Class RPersistInfo

        Inherits DAL.OBJ.ReportInfo
        Overrides Property NotGroupInts As String
            Get
                Return _NotGroupInts
            End Get
            Set(value As String)
                _NotGroupInts = value
            End Set
        End Property
        ''' <summary>
        ''' A new instance starts as an attendant-performance report.
        ''' </summary>
        Public Sub New()
            Me.ReportType = ReportTypes.NmAttendantperformance
        End Sub
        Private _ri As DAL.OBJ.ReportInfo
        Public Sub New(ri As DAL.OBJ.ReportInfo)
            ' Copies the source's stored fields onto this instance; the report type is not reset
            ' here.
            ri.DBCopymeToTarget(Me)
        End Sub
        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(DAL.OBJ.ReportInfo)
            End Get
        End Property

        Property MessageGrouping As AttendantResponseGrouping
            Get
                ' The grouping is stored as the integer TimeGrouping and cast to and from the
                ' enum, so the two always agree.
                Dim i = Me.TimeGrouping
                Return CType(i, AttendantResponseGrouping)
            End Get
            Set(value As AttendantResponseGrouping)
                Dim i As Integer = value
                Me.TimeGrouping = i
            End Set
        End Property
        Overrides Property UserGroups As String
            Get
                ' User groups share the filter field with ToString, so both return the same text.
                Return filter
            End Get
            Set(value As String)
                filter = value
            End Set
        End Property
        Property AttendantTypeInts As String
            Get
                Return _AppEventsInts
            End Get
            Set(value As String)
                _AppEventsInts = value
            End Set
        End Property

        Sub SetDefaults()
            ' The default attendant-type list is the single value "10".
            Me._AppEventsInts = CShort(10).ToString
            Me.MessageGrouping = AttendantResponseGrouping.NotGrouped
        End Sub
        Public Function ContainsUser(nmu As DAL.OBJ.NMUser, UserGroupPKslst As List(Of Integer)) As Boolean
            ' Same membership test as MDD.ContainsUser, but for a user passed in; an empty key
            ' list gives False.
            Dim lst = nmu.UserGroupList
            For Each u In lst
                If UserGroupPKslst.Contains(u.PrimaryKey) Then Return True
            Next
            Return False
        End Function
        Sub Serialise()


            Dim nmr As NMApp.Registry = NMApp.Registry.Inst
            ' The registry is reread so the path reflects its current value.
            nmr.ReadAll()
            Dim path = nmr.SerialDataPath
            Dim pxs As New PersistInfoSXML(Me)
            ' The file name is appended to the path with a backslash; Deserialise reads the same
            ' name.
            Serialise(pxs, path & "\PersistInfoSXML.xml")

        End Sub
        ''' <summary>
        ''' The new file is written beside the old one and then takes its place, so a failed write
        ''' keeps the old file. Errors are swallowed, so a failed save does not stop the caller.
        ''' </summary>
        Protected Sub Serialise(ByVal obj As Object, ByVal path As String)
            Dim xs As New CR.Serialisation.XMLSerialise(path)
            xs.Serialise(obj)
        End Sub
        ''' <summary>
        ''' Returns Nothing when the serializer cannot be built for t, the file does not exist or
        ''' deserialising throws. The reader is disposed by Using in every case.
        ''' </summary>
        Protected Shared Function Deserialise(Of t)(ByVal _path As String) As t

            Dim ser As XmlSerializer
            Try
                ser = New XmlSerializer(GetType(t))
            Catch ex As Exception
                Return CType(Nothing, t)
            End Try
            Dim reader As XmlReader
            If Not (File.Exists(_path)) Then
                Return CType(Nothing, t)
            Else
                reader = XmlReader.Create(_path)
            End If

            Using (reader)

                Try

                    ' Assigning to the function name and exiting returns the result. After an
                    ' exception, control reaches End Function with the default value of t.
                    Deserialise = CType(ser.Deserialize(reader), t)
                    Exit Function
                Catch ex As Exception
                End Try
            End Using


        End Function
        ''' <summary>
        ''' Returns Nothing when no readable file exists; otherwise returns an object with only the
        ''' five saved settings set.
        ''' </summary>
        Public Shared Function Deserialise() As RPersistInfo
            Dim nmr As NMApp.Registry = NMApp.Registry.Inst
            nmr.ReadAll()

            Dim path = nmr.SerialDataPath
            Dim pisx As PersistInfoSXML = Deserialise(Of PersistInfoSXML)(path & "\PersistInfoSXML.xml")
            If pisx IsNot Nothing Then
                Return pisx.GetriPersist()
            End If

            Return Nothing

        End Function
        Public Overrides Sub SaveMe()
            DAL.OBJ.ReportInfo.DB.SaveObject(Me)
        End Sub

        Public Overrides Function ToString() As String
            Return filter
        End Function
        ''' <summary>
        ''' XmlSerializer requires the public parameterless constructor below.
        ''' </summary>
        Public Class PersistInfoSXML
            Public Property MessageGrouping As AttendantResponseGrouping
            Public Property NotGroupInts As String
            Public Property UserGroups As String


            Public Property AttendantTypeInts As String
            Public Property ReportType As ReportTypes

            Public Sub New(ri As RPersistInfo)
                Me.MessageGrouping = ri.MessageGrouping
                ' The report type written is always attendant performance, whatever the source
                ' holds.
                Me.ReportType = ReportTypes.NmAttendantperformance
                Me.NotGroupInts = ri.NotGroupInts
                Me.UserGroups = ri.UserGroups
                Me.AttendantTypeInts = ri.AttendantTypeInts
            End Sub
            Public Sub New()

            End Sub
            Public Function GetriPersist() As RPersistInfo
                ' The new object first gets the default report type from its constructor, and the
                ' next lines overwrite it with the saved one.
                Dim ri As New RPersistInfo
                ri.MessageGrouping = Me.MessageGrouping
                ri.ReportType = Me.ReportType
                ri.NotGroupInts = Me.NotGroupInts
                ri.UserGroups = Me.UserGroups
                ri.AttendantTypeInts = Me.AttendantTypeInts
                Return ri
            End Function
        End Class

    End Class
End Namespace
