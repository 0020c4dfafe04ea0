' Serves a compliance API's back end: it looks up behaviours, members, machines, locations, alert
' history and images, and it takes incoming JSON reports, deserializes them and saves them through
' the shared ObjectSaver. Most lookups first check the shared ISTESTDATA flag and return canned
' Test* objects instead of querying the database builders. Errors go back to the caller through a
' ByRef serr string rather than exceptions, and empty query results become placeholder objects,
' some of which carry that error text. A facial-recognition entrance event is parsed, matched to a
' camera, checked against recent events for duplicates, saved, and its image is written on a
' background task. Logger appends messages to a text file for each day, and a small extension
' module renders an SqlCommand with its parameter values inlined for printing.
Imports System.Data.SqlClient
Imports System.IO

Module CommandExtensions

    ''' <summary>
    ''' Writes the inlined SQL text built by GetsqlRaw to the console. The command is only read,
    ''' never executed.
    ''' </summary>
    Public Sub Print(cmd As SqlCommand)
        Dim sqlraw = GetsqlRaw(cmd)
        Console.WriteLine(sqlraw)
    End Sub

    ''' <summary>
    ''' Builds a readable SQL string by replacing every occurrence of each parameter name with its
    ''' value text, longest parameter names first. The command itself is not changed.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension>
    Public Function GetsqlRaw(cmd As SqlCommand) As String
        Dim sqlWithArgs As String = cmd.CommandText
        Dim i As Integer = -1
        ' Longest names go first because Replace matches plain text. With @id and @id2, replacing
        ' @id first would turn @id2 into the value of @id followed by "2". Taking @id2 first
        ' leaves no partial match.
        For Each parameter As SqlParameter In cmd.Parameters.Cast(Of SqlParameter)().OrderByDescending(Function(p) p.ParameterName.Length)
            sqlWithArgs = sqlWithArgs.Replace(parameter.ParameterName, GetValuestring(parameter))
        Next

        Return sqlWithArgs
    End Function

    ''' <summary>
    ''' Turns a parameter value into literal SQL text. Nothing becomes null, a DateTime goes through
    ''' SQLDate and is quoted, a String is quoted as is, a Boolean becomes 1 or 0, and any other
    ''' type uses its ToString. The checks use exact runtime types.
    ''' </summary>
    Private Function GetValuestring(param As SqlParameter) As String
        ' Only Nothing takes this branch. DBNull.Value is an object, so it falls through to the
        ' ToString branch at the end.
        If param.Value Is Nothing Then
            Return "null"
        Else
            If param.Value.[GetType]() Is GetType(DateTime) Then
                Return "'" & SQLDate(CDate(param.Value)) & "'"
            ElseIf param.Value.[GetType]() Is GetType(String) Then
                Return "'" & param.Value & "'"
            ElseIf param.Value.[GetType]() Is GetType(Boolean) Then
                If CBool(param.Value) Then
                    ' The Integer is turned into the text "1", since the function's return type is
                    ' String. The 0 below is handled the same way.
                    Return 1
                Else
                    Return 0
                End If
            Else
                Return param.Value.ToString()
            End If
        End If
    End Function

    ''' <summary>
    ''' Uses a 24-hour clock with milliseconds. For example, 2:07:09.25 PM gives "14:07:09.250"
    ''' after the date part.
    ''' </summary>
    Public Function SQLDate(ByVal sdate As Date) As String
        Return Format(sdate, "yyyy-MM-dd HH:mm:ss.fff")
    End Function

    ''' <summary>
    ''' Gives the same text as SQLDate, wrapped in single quotes so it can be dropped straight into
    ''' a WHERE clause. wbvisit relies on it.
    ''' </summary>
    Public Function SQLwhereDate(ByVal sdate As Date) As String
        Return "'" & Format(sdate, "yyyy-MM-dd HH:mm:ss.fff") & "'"
    End Function
End Module
Public Class NMFunctions
    ''' <summary>
    ''' Sorts alert history oldest first by AlertDateTime. Equal times compare as 0, and List.Sort
    ''' is not stable, so such items can come back in any order.
    ''' </summary>
    Private Class Ialsorter
        Implements IComparer(Of IAlertHistoryObject)

        Public Function Compare(x As IAlertHistoryObject, y As IAlertHistoryObject) As Integer Implements IComparer(Of IAlertHistoryObject).Compare
            If x.AlertDateTime > y.AlertDateTime Then
                Return 1
            ElseIf x.AlertDateTime = y.AlertDateTime Then
                Return 0
            End If
            Return -1
        End Function
    End Class
    ''' <summary>
    ''' One shared comparer instance, reused by every Sort in GetMemberAlertHistory.
    ''' </summary>
    Private Shared _ialsorter As New Ialsorter
    ''' <summary>
    ''' The flag is shared by the whole process. When it is True, every lookup here except
    ''' GetComplianceImage returns canned data and skips the database.
    ''' </summary>
    Public Shared Property ISTESTDATA As Boolean = False

    ''' <summary>
    ''' In test mode serr is cleared. In database mode the builder sets serr, and Nothing is passed
    ''' as the filter so that all behaviour types are requested.
    ''' </summary>
    Public Shared Function GetBehaviourTypes(ByRef serr As String) As IEnumerable(Of IBehaviourType)
        If ISTESTDATA Then
            serr = ""
            Return TestBehaviorType.GetBehaviorTypes()
        Else
            Return Database.ListBuilders.BehaviourTypeBuilder.Inst.GetObjects(serr, Nothing)
        End If

    End Function

    ''' <summary>
    ''' In database mode the result is never empty. If no behaviour matches TypePK, the caller gets
    ''' a one-item list holding EmptyBehavior.
    ''' </summary>
    Public Shared Function GetBehavioursFromType(TypePK As Integer, ByRef serr As String) As IEnumerable(Of IBehaviour)
        If ISTESTDATA Then
            serr = ""
            Return TestBehaviours.GetBehaviorfromType(TypePK)
        Else
            Dim ba As List(Of Database.LogicObjects.BehaviourL) = Database.ListBuilders.BehaviourBuilder.Inst.GetObjects(serr, TypePK)
            If ba.Count > 0 Then
                Return ba
            Else
                Dim lb As New List(Of IBehaviour)
                lb.Add(New Database.LogicObjects.EmptyBehavior)
                Return lb
            End If

        End If
    End Function

    ''' <summary>
    ''' Returns the first card-movement row for the machine. With no rows, it returns a Blankmm that
    ''' carries serr only when serr has text.
    ''' </summary>
    Public Shared Function FindmemberByMachineId(machineid As String, ByRef serr As String) As IMemberMachineInfo
        Dim fmemberMC As IMemberMachineInfo
        If ISTESTDATA Then

            ' In test mode the member id and name are fixed, only the machine id is echoed back,
            ' and serr is left as it was.
            fmemberMC = New TestMemberMachineInfo("11111", "Test Name", machineid)
        Else
            ' IsBymachine sits on the shared builder instance and tells it to read the key as a
            ' machine id. It must be set before each GetObjects call, because
            ' FindmachineByMemberId sets it to False.
            Database.ListBuilders.CardMovementBuilder.Inst.IsBymachine = True
            Dim lcm As List(Of Database.LogicObjects.CardMvtL) = Database.ListBuilders.CardMovementBuilder.Inst.GetObjects(serr, machineid)
            If lcm.Count > 0 Then
                fmemberMC = lcm(0)
            Else
                Dim blnkm As New Database.LogicObjects.Blankmm
                If serr <> "" Then
                    blnkm.SetError(serr)
                End If
                fmemberMC = blnkm
            End If
        End If

        Return fmemberMC
    End Function

    ''' <summary>
    ''' Looks up card movements by member id. Only when that lookup reports exactly "Not Found" does
    ''' it fall back to customer records. Any other error is wrapped in a Blankmm straight away.
    ''' </summary>
    Public Shared Function FindmachineByMemberId(memberId As String, ByRef serr As String) As IMemberMachineInfo
        If ISTESTDATA Then
            Return New TestMemberMachineInfo(memberId, "Test Name", "8501")
        Else
            ' Switches the shared builder to member-id lookup. This must happen before the
            ' GetObjects call below.
            Database.ListBuilders.CardMovementBuilder.Inst.IsBymachine = False
            Dim lcm As List(Of Database.LogicObjects.CardMvtL) = Database.ListBuilders.CardMovementBuilder.Inst.GetObjects(serr, memberId)
            If lcm.Count > 0 Then
                Return lcm(0)
            Else
                'check if in customer record

                If serr = "Not Found" Then
                    ' Reuses serr, so the customer query's result replaces the earlier "Not
                    ' Found".
                    Dim lcm2 As List(Of Database.LogicObjects.CustomerL) = Database.ListBuilders.CustomerBuilder.Inst.GetObjects(serr, memberId)
                    If lcm2.Count > 0 Then
                        ' A customer hit clears serr, since the earlier "Not Found" no longer
                        ' applies.
                        serr = ""
                        Return lcm2(0)
                    Else
                        Dim blnkm As New Database.LogicObjects.Blankmm
                        ' When the member is missing from both sources, the Blankmm carries no
                        ' error, but serr still reads "Not Found" for the caller.
                        If serr <> "Not Found" Then
                            blnkm.SetError(serr)
                        End If
                        Return blnkm
                    End If
                Else
                    Dim blnkm As New Database.LogicObjects.Blankmm
                    blnkm.SetError(serr)
                    Return blnkm
                End If

            End If

        End If
    End Function

    ''' <summary>
    ''' Merges two sources into one list sorted oldest first. The first is CashTrax cancel records
    ''' tied to the member's notify events; the second is the member's compliance incidents with
    ''' behaviour text filled in. The notify-event dictionary is used both to find the member's
    ''' notify ids and to attach each record's parent event. Test mode returns the canned alerts
    ''' unsorted.
    ''' </summary>
    Public Shared Function GetMemberAlertHistory(memberId As String, ByRef serr As String) As IEnumerable(Of IAlertHistoryObject)
        If ISTESTDATA Then

            Return TestAlertObject.Getlalerts()
        Else

            Dim retva As New List(Of IAlertHistoryObject)
            Dim dict = Database.ListBuilders.NotifyEventBuilder.Inst.NotifyDict
            Dim nidpks = Database.ListBuilders.NotifyEventBuilder.Inst.GetMemberidpks(dict, memberId)
            Dim ncmchb As List(Of Database.LogicObjects.CMCancelDataL) = Database.ListBuilders.CMCancelDatabuilder.Inst.GetObjects(serr, nidpks)

            Dim notv As Database.LogicObjects.NotfyEventL
            For Each ncmcancel In ncmchb
                ' A cancel record whose NotifyEvent_ID is missing from the dictionary is dropped,
                ' and so is one whose event is not of the CashTrax type.
                If dict.ContainsKey(ncmcancel.NotifyEvent_ID) Then
                    notv = dict(ncmcancel.NotifyEvent_ID)
                    If notv.PlayerAlertType = PlayerAlertTypes.CashTrax Then
                        ' Attaches the parent notify event so that callers can read the event's
                        ' details from the cancel record.
                        ncmcancel.NotifyEvent_parent = dict(ncmcancel.NotifyEvent_ID)
                        retva.Add(ncmcancel)
                    End If
                End If
            Next

            ' This query reuses serr, so its outcome replaces whatever the cancel-record query
            ' left there.
            For Each inc As Database.LogicObjects.CompIncident In Database.ListBuilders.CompIncidentBuilder.Inst.GetObjects(serr, memberId)
                inc.BehaviourString = Database.ListBuilders.BehaviourBuilder.Inst.GetBehaviors(inc.BehaviourPKS)
                retva.Add(inc)
            Next
            ' A "Not Found" from either query is cleared once the merged list has rows. Any other
            ' error text stays even when rows were found.
            If retva.Count > 0 Then
                If serr = "Not Found" Then serr = ""
            End If
            retva.Sort(_ialsorter)

            Return retva
        End If

    End Function

    Public Shared Function GetLocations(ByRef serr As String) As IEnumerable(Of ILocation)
        If ISTESTDATA Then
            Return TestLocations.GetLocations()
        Else
            Return Database.ListBuilders.LocationBuilder.Inst.GetObjects(serr, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Takes no serr parameter, so an error is stored on the EmptyLocL returned when no location
    ''' matches the tag. In test mode the first canned location is returned whatever the tag.
    ''' </summary>
    Public Shared Function GetLocationByNFCTag(tagid As String) As ILocation
        If ISTESTDATA Then
            Return TestLocations.GetLocations()(0)
        Else
            Dim serr As String = ""
            Dim loclist = Database.ListBuilders.LocationBuilder.Inst.GetObjects(serr, tagid)
            If loclist.Count > 0 Then
                Return loclist(0)
            Else
                Dim lochold = New Database.LogicObjects.EmptyLocL
                lochold.SetError(serr)
                Return lochold

            End If
        End If
    End Function

    ''' <summary>
    ''' Uses only the first image record and has three outcomes. If the file exists, it returns the
    ''' HTTP path from ObjectSaver. If the record exists but the file does not, it sets serr and
    ''' returns the raw FileLocation. If there is no record, it sets serr and returns Nothing.
    ''' ISTESTDATA is not checked here.
    ''' </summary>
    Public Shared Function GetComplianceImage(CompIncindent_ID As Long, ByRef serr As String) As String
        Dim limg As List(Of Database.LogicObjects.CompImageL) = CompImageBuilder.Inst.GetObjects(serr, CompIncindent_ID)
        If limg.Count > 0 Then
            Dim fi As New FileInfo(limg(0).FileLocation)
            If fi.Exists Then
                Return Database.Objectsavers.ObjectSaver.Inst.GetHttPath(fi)
            Else
                serr = "File does not exist"
                Return limg(0).FileLocation
            End If
        Else
            serr = "Image address not in database"
        End If
        Return Nothing
    End Function


    Public Class FacialRecognition
        ''' <summary>
        ''' Holds values that TestEntranceEvent writes over the parsed event before the duplicate
        ''' check. A cameraId of 0 keeps the camera from the mapping. Incpersonid lets a test
        ''' produce a new person, so that the duplicate check does not suppress it.
        ''' </summary>
        Public Class TestData
            Public Property personId As Long = 8092
            Public Property visttime As Date = Now
            Public Property Groups As String = "POI Detected"
            Public Property emplyeeid As Long = 0
            Public Property cameraId As Integer = 0
            Public Sub Incpersonid()
                personId = personId + 1

            End Sub

        End Class
        ''' <summary>
        ''' A WHERE term that renders as "VisitTime &gt; 'date'" instead of the base class's default
        ''' comparison. It limits the duplicate search to events after the start of the ignore
        ''' window.
        ''' </summary>
        Private Class wbvisit
            Inherits Database.ListBuilders.FrEventBuilder.Wherebuilder.colval

            Public Sub New(value As Date)
                MyBase.New("VisitTime", value)
            End Sub

            Public Overrides Function getwhere() As String
                Dim d As Date = value
                Return Me.ColumName & " > " & SQLwhereDate(d)
            End Function
        End Class
        ''' <summary>
        ''' Cached site settings. Read and refreshed only through ThissiteData.
        ''' </summary>
        Private Shared _siteData As Database.LogicObjects.SiteData
        ''' <summary>
        ''' Runs only for "visitor.appear" events, and needs a camera id that is not -1 plus a
        ''' matching camera record. The event is then filled in and checked for duplicates, and the
        ''' event, the optional notification and the image are saved in that order. Every failure
        ''' ends in serr and the log, including exceptions, which the Catch below turns into serr.
        ''' </summary>
        Private Shared Sub lEntranceEvent(ByVal json As String, ByRef serr As String, Optional testdata As TestData = Nothing)
            Try
                Dim rc As Database.DeserialObjects.Recoginition = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.Recoginition)(json)
                Dim fevt As Database.DeserialObjects.FacialRecogEventData = rc.Fevent
                If fevt IsNot Nothing Then
                    If fevt.type = "visitor.appear" Then
                        Dim cameraid As Integer = fevt.GetCameraId()
                        ' A camera id of -1 ends processing here without setting serr or writing
                        ' to the log.
                        If cameraid <> -1 Then
                            Dim lcamera As List(Of Database.LogicObjects.FrCamera) = Database.ListBuilders.FRCamerasBuilder.Inst.GetObjects(serr, cameraid)
                            If lcamera.Count = 0 Then
                                serr = "camera not found " & cameraid
                                Logger.LogOther("EntranceEvent " & serr)
                            Else
                                Dim fr As Database.FacialRec.FREvent = fevt.GetFrevent
                                ' The zone and camera row id come from the first camera record
                                ' that matches the event's camera id.
                                fr.Zone_Id = lcamera(0).Zone_ID
                                fr.FRCamera_ID = lcamera(0).ID
                                Dim imgbase As Database.DeserialObjects.ImageInfo = fevt.GetImagebases6()
                                If imgbase IsNot Nothing Then
                                    fr.ImageExtension = imgbase.imageType
                                    fr.ImageUNCLocation = Database.Objectsavers.ObjectSaver.Inst.FacialRecHTTPImagePath()
                                End If

                                ' Test overrides are applied before ShouldCreatMessage runs, so
                                ' they decide the outcome of the duplicate check.
                                If testdata IsNot Nothing Then
                                    fr.person_id = testdata.personId
                                    fr.Groups = testdata.Groups
                                    fr.VisitTime = testdata.visttime
                                    fr.employeeId = testdata.emplyeeid
                                    If testdata.cameraId <> 0 Then
                                        fr.FRCamera_ID = testdata.cameraId
                                    End If

                                End If

                                ' The check has to run before the event is saved. Otherwise the
                                ' duplicate query would find this very event and suppress the
                                ' notification.
                                Dim bcreatemessage As Boolean = ShouldCreatMessage(fr, serr, testdata IsNot Nothing)

                                Database.Objectsavers.ObjectSaver.Inst.Saveobject(fr, serr)
                                If serr <> "" Then
                                    Logger.LogOther("EntranceEvent save frevent " & serr)

                                End If
                                If bcreatemessage Then
                                    Dim frnot As Database.FacialRec.FRNotification = fevt.GetFRNot(lcamera(0))
                                    ' fr.ID is read after the event has been saved, so the
                                    ' notification links to the stored event row.
                                    frnot.FREvent_ID = fr.ID
                                    Database.Objectsavers.ObjectSaver.Inst.Saveobject(frnot, serr)
                                    If serr <> "" Then
                                        Logger.LogOther("EntranceEvent save frNotification " & serr)
                                    End If
                                End If

                                If imgbase IsNot Nothing Then
                                    imgbase.UniqueId = fr.ID
                                    ' The task is started and never awaited, so this method
                                    ' returns before the image is written. saveImage catches its
                                    ' own exceptions.
                                    Dim tsk As New Task(Sub() saveImage(imgbase))
                                    tsk.Start()
                                End If

                            End If

                        End If
                    Else
                        ' This branch is reached for any fevt.type other than "visitor.appear".
                        serr = "EntranceEvent no camera id found check your mapping "
                        Logger.LogOther(serr)
                    End If
                Else
                    serr = "fevent was nothing "
                    Logger.LogOther(serr)
                End If
            Catch ex As Exception
                Logger.LogOther("EntranceEvent " & ex.Message)
                serr = ex.Message

            End Try


        End Sub
        ''' <summary>
        ''' Loads the first site row once and reloads it when the cached copy is more than 5 minutes
        ''' old. LastUploadTime doubles as the cache timestamp. For example, with a load at 10:00, a
        ''' call at 10:04 uses the cache and a call at 10:06 queries again. If a query returns no
        ''' rows, the old value (possibly Nothing) is kept and the next call queries again. serr is
        ''' discarded here.
        ''' </summary>
        Private Shared ReadOnly Property ThissiteData As Database.LogicObjects.SiteData
            Get
                Dim serr = ""
                If _siteData Is Nothing Then
                    Dim sites As List(Of Database.LogicObjects.SiteData) = Database.ListBuilders.SiteDataBuilder.Inst.GetObjects(serr, Nothing)
                    If sites.Count > 0 Then
                        _siteData = sites(0)
                        _siteData.LastUploadTime = Now
                    End If

                Else
                    If _siteData.LastUploadTime.AddMinutes(5) < Now Then
                        Dim sites As List(Of Database.LogicObjects.SiteData) = Database.ListBuilders.SiteDataBuilder.Inst.GetObjects(serr, Nothing)
                        If sites.Count > 0 Then
                            _siteData = sites(0)
                            _siteData.LastUploadTime = Now
                        End If

                    End If
                End If
                Return _siteData
            End Get

        End Property
        ''' <summary>
        ''' Decides whether an entrance event gets a notification. For "Stranger Detected" only the
        ''' SaveUnknowns setting counts and no duplicate check is made. For other groups the
        ''' notification is suppressed when an earlier event has the same person_id (and the same
        ''' camera when ResendIfDifferentCamera is set) and a VisitTime inside the ignore window.
        ''' </summary>
        Private Shared Function ShouldCreatMessage(fr As Database.FacialRec.FREvent, ByRef serr As String, bwastest As Boolean) As Boolean
            Dim stdata = ThissiteData
            If fr.Groups = "Stranger Detected" Then ' only save if true otherwise never
                If stdata IsNot Nothing AndAlso stdata.SaveUnknowns Then
                    Return True
                Else
                    Return False
                End If
            End If
            'find  same persoonid
            Dim lfr As New Database.ListBuilders.FrEventBuilder.Wherebuilder
            ' Every duplicate query filters on person_id. Without site data no time window is
            ' added, so any earlier event for that person suppresses the notification.
            lfr.AddColValue("person_id", fr.person_id)
            Dim brestric = False

            If stdata IsNot Nothing Then
                ' Sets the start of the ignore window. For example, a VisitTime of 10:30 with
                ' CameraDuplicateIgnoreMins set to 15 matches only events after 10:15.
                Dim dcheck As Date = fr.VisitTime.AddMinutes(-stdata.CameraDuplicateIgnoreMins)
                lfr.AddColValue(New wbvisit(dcheck))
                brestric = stdata.ResendIfDifferentCamera

            End If
            If brestric Then
                lfr.AddColValue("FRCamera_ID", fr.FRCamera_ID)
            End If
            Dim lfrev = Database.ListBuilders.FrEventBuilder.Inst.GetObjects(serr, lfr)
            If lfrev.Count > 0 Then
                ' A duplicate sets serr only in test runs. In production the method returns False
                ' and leaves serr as the query left it.
                If bwastest Then
                    serr = "similar event found for personid"
                End If
                Return False
            Else
                serr = ""
                Return True
            End If


        End Function
        ''' <summary>
        ''' Runs on the background task started in lEntranceEvent. No caller waits for it, so a
        ''' failure is stored in ii.serr and the log rather than passed back.
        ''' </summary>
        Private Shared Sub saveImage(ii As Database.DeserialObjects.ImageInfo)
            Try

                Database.Objectsavers.ObjectSaver.Inst.SaveFRImage(ii)
                Logger.LogOther("saveImage " & ii.Path)
            Catch ex As Exception
                Logger.LogOther("saveImage " & ex.Message)
                ii.serr = ex.Message
            End Try
        End Sub
        ''' <summary>
        ''' Returns the stored URL when the event exists. Otherwise it builds one from the image
        ''' base path, so event 42 gives the base path followed by "/42.jpeg". Any query error is
        ''' ignored.
        ''' </summary>
        Public Shared Function GetImageUrl(FREvent_ID As Long) As String
            Dim serr = ""
            Dim lfr = Database.ListBuilders.FrEventBuilder.Inst.GetObjects(serr, FREvent_ID)
            If lfr.Count > 0 Then
                Return lfr(0).ImageUrlAddress
            Else
                Return Database.Objectsavers.ObjectSaver.Inst.FacialRecHTTPImagePath() & "/" & FREvent_ID.ToString & ".jpeg"
            End If
        End Function
        ''' <summary>
        ''' Runs the same pipeline as EntranceEvent, with the test values applied and with serr set
        ''' when a duplicate is found.
        ''' </summary>
        Public Shared Sub TestEntranceEvent(ByVal json As String, ByRef serr As String, testdata As TestData)
            lEntranceEvent(json, serr, testdata)

        End Sub

        Public Shared Sub EntranceEvent(ByVal json As String, ByRef serr As String)
            lEntranceEvent(json, serr)

        End Sub


    End Class
    Public Class Logger
        ''' <summary>
        ''' An empty string means the path has not been loaded yet. A Nothing path also compares
        ''' equal to "" in VB, so Init reads the registry again on every call, and both log methods
        ''' then skip writing.
        ''' </summary>
        Private Shared _logpath As String = ""

        Private Shared Sub Init()
            If _logpath = "" Then
                Dim regd As New Database.Connection.RegConnectData
                _logpath = regd.ComplianceLogPath
            End If
        End Sub

        Public Shared Sub Log(msg As String, eventtype As String)
            Init()
            If _logpath IsNot Nothing Then

                Dim dir = New DirectoryInfo(_logpath)

                ' Create does nothing when the folder already exists. It sits outside the Try, so
                ' a failure to create the folder reaches the caller.
                dir.Create()
                Try

                    Dim msg2 As String = Now.ToString("HH:mm:ss") & " " & eventtype & vbCrLf & msg

                    Dim fle As String = Now.Date.ToString("yyyyy-MM-dd") & "_ComplianceLog.txt"
                    fle = _logpath & "\" & fle
                    ' Write failures are swallowed, so logging never interrupts the caller. Under
                    ' ASCII encoding, characters outside ASCII are written as '?'.
                    File.AppendAllText(fle, msg2 & vbCrLf, System.Text.Encoding.ASCII)
                Catch ex As Exception

                End Try
            End If
        End Sub

        ''' <summary>
        ''' Writes the time followed directly by the message with no separator or event type, and
        ''' each entry ends with two line breaks.
        ''' </summary>
        Public Shared Sub LogOther(msg As String)
            Init()
            If _logpath IsNot Nothing Then

                Dim dir = New DirectoryInfo(_logpath)

                dir.Create()
                Try
                    Dim msg2 As String = Now.ToString("HH:mm:ss") & msg & vbCrLf
                    Dim fle As String = Now.Date.ToString("yyyyy-MM-dd") & "_ComplianceLog.txt"
                    fle = _logpath & "\" & fle
                    File.AppendAllText(fle, msg2 & vbCrLf, System.Text.Encoding.ASCII)
                Catch ex As Exception

                End Try
            End If
        End Sub

    End Class
    Public Class ComplianceCheck
        ''' <summary>
        ''' Deserializes the report, sets HasImage from whether a photo was sent, and returns the
        ''' object as indented JSON. This shows how the payload was read, and nothing is saved.
        ''' </summary>
        Public Shared Function GetJasonReply(ByVal json As String, photo As Byte(), ByRef serr As String) As String
            Dim jsonout As String
            Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.ComplianceCheckDS)(json)
            cc.HasImage = (photo IsNot Nothing)
            jsonout = Newtonsoft.Json.JsonConvert.SerializeObject(cc, Newtonsoft.Json.Formatting.Indented)
            Return jsonout
        End Function

        Public Shared Sub AssessmentComplete(ByVal json As String, photo As Byte(), ByRef serr As String)
            Try
                Logger.Log(json, "ComplianceCheck")
                Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.ComplianceCheckDS)(json)

                cc.HasImage = (photo IsNot Nothing)
                ' The record is saved first so that cc.ID exists for naming the photo. SaveImage
                ' then reuses serr and can replace the first save's error.
                Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc, serr)
                If photo IsNot Nothing Then
                    Database.Objectsavers.ObjectSaver.Inst.SaveImage(cc.ID, photo, cc.ImageFileType, serr)
                Else
                    Logger.LogOther("photo parameter is null ")
                End If

            Catch ex As Exception
                serr = ex.Message

            End Try
        End Sub

    End Class
    Public Class MachineIncident
        ''' <summary>
        ''' Parses the payload and returns it re-serialized as indented JSON, without saving
        ''' anything.
        ''' </summary>
        Public Shared Function GetJasonReply(ByVal json As String, ByRef serr As String) As String
            Dim jsonout As String
            Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.MachineIncidentDS)(json)
            jsonout = Newtonsoft.Json.JsonConvert.SerializeObject(cc, Newtonsoft.Json.Formatting.Indented)
            Return jsonout
        End Function

        ''' <summary>
        ''' Has no Try block, so deserialization or save exceptions reach the caller, unlike the
        ''' other AssessmentComplete handlers. The non-member details are saved after the incident,
        ''' and each save reuses serr.
        ''' </summary>
        Public Shared Sub AssessmentComplete(ByVal json As String, ByRef serr As String)
            Logger.Log(json, "MachineIncident")
            Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.MachineIncidentDS)(json)
            Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc, serr)
            If cc.NonmemberInfo IsNot Nothing Then
                Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc.NonmemberInfo, serr)
            End If
        End Sub

    End Class

    Public Class ThirdPartyIncident
        Public Shared Function GetJasonReply(ByVal json As String, ByRef serr As String) As String
            Dim jsonout As String
            Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ThirdPartyIncidentDS)(json)
            jsonout = Newtonsoft.Json.JsonConvert.SerializeObject(cc, Newtonsoft.Json.Formatting.Indented)
            Return jsonout
        End Function

        ''' <summary>
        ''' Saves the incident, then the optional non-member and reporting-person details. Each save
        ''' reuses serr, so only the last outcome remains, and exceptions become serr.
        ''' </summary>
        Public Shared Sub AssessmentComplete(ByVal json As String, ByRef serr As String)
            Try
                Logger.Log(json, "ThirdPartyIncident")
                Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ThirdPartyIncidentDS)(json)
                Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc, serr)
                If cc.NonmemberInfo IsNot Nothing Then
                    Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc.NonmemberInfo, serr)
                End If
                If cc.ReportingPersonInfo IsNot Nothing Then
                    Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc.ReportingPersonInfo, serr)
                End If


            Catch ex As Exception
                serr = ex.Message

            End Try
        End Sub

    End Class


    Public Class VenueIncident
        Public Shared Function GetJasonReply(ByVal json As String, ByRef serr As String) As String
            Dim jsonout As String
            Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.VenueIncidentDS)(json)
            jsonout = Newtonsoft.Json.JsonConvert.SerializeObject(cc, Newtonsoft.Json.Formatting.Indented)
            Return jsonout
        End Function

        ''' <summary>
        ''' Saves the incident before its photo, so the image can be named by cc.ID, and sets
        ''' HasImage from whether a photo was sent. The optional non-member details are saved
        ''' between the two.
        ''' </summary>
        Public Shared Sub AssessmentComplete(ByVal json As String, photo As Byte(), ByRef serr As String)
            Try
                Logger.Log(json, "VenueIncident")
                Dim cc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Database.DeserialObjects.VenueIncidentDS)(json)

                cc.HasImage = (photo IsNot Nothing)
                Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc, serr)

                If cc.nonmemberInfo IsNot Nothing Then
                    Database.Objectsavers.ObjectSaver.Inst.Saveobject(cc.nonmemberInfo, serr)
                End If
                If photo IsNot Nothing Then
                    Database.Objectsavers.ObjectSaver.Inst.SaveImage(cc.ID, photo, cc.FileType, serr)
                End If

            Catch ex As Exception
                serr = ex.Message

            End Try
        End Sub

    End Class

End Class

''' <summary>
''' A fixed member-and-machine pair returned by the test-mode lookups. MemberName is not part of
''' IMemberMachineInfo.
''' </summary>
Class TestMemberMachineInfo
    Implements IMemberMachineInfo

    Public Sub New(memberId As String, memberName As String, machineId As String)
        _MemberId = memberId
        _MemberName = memberName
        _MachineId = machineId
    End Sub

    Private _MemberId As String
    Public ReadOnly Property MemberId As String Implements IMemberMachineInfo.MemberId
        Get
            Return _MemberId
        End Get

    End Property

    Private _MemberName As String
    Public ReadOnly Property MemberName As String
        Get
            Return _MemberName
        End Get
    End Property

    Private _MachineId As String
    Public ReadOnly Property MachineId As String Implements IMemberMachineInfo.MachineId
        Get
            Return _MachineId
        End Get
    End Property

    Public ReadOnly Property ErrorStatus As String Implements IMemberMachineInfo.ErrorStatus
        Get
            Throw New NotImplementedException
        End Get
    End Property

End Class
