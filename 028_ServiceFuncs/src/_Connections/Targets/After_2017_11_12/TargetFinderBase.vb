' Matches service devices and user availability to built outbound connection objects. Init reads
' devices and notify connections from the database, builds each connection, and fills shared
' lookups: by target and connection primary key, by connection primary key (wrapped in
' ConHeartBeat), by zone primary key, and a flat list. GetConnectionList and the
' AddToConnectionList overloads only read these lookups, so Init must run before them, and a
' repeated Init clears and rebuilds every lookup in place. ConFoundDict gathers found connections
' without repeating a primary key or connection type, and DevicesandContargets bundles a device
' set with its targets for one lookup pass.
Imports DORMERIX.Dicts
Imports NMApp
Imports NMLogic

Namespace _Connections.Targets.After_2017_11_12
Public Class TargetFinderBase
    ''' <summary>
    ''' Keyed first by connection target and then by connection primary key, as filled in
    ''' BuildConnectionDict.
    ''' </summary>
    Protected _dictConTargetTypes As New HTDict(Of ConnectionTargets, Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
    ''' <summary>
    ''' Zone primary key to the connection its zone row points at, with one entry per zone.
    ''' </summary>
    Protected _dictZonePK As New Dictionary(Of Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
    Protected _lst As New List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
    ''' <summary>
    ''' Every built connection by its own primary key; pinned devices and the zone mapping both
    ''' resolve through this.
    ''' </summary>
    Protected _dictConPK As New Dictionary(Of Integer, ConHeartBeat)
    ''' <summary>
    ''' Every device from the database by primary key; DevicesandContargets resolves a user's
    ''' devices against it.
    ''' </summary>
    Protected _dictSD As New Dictionary(Of Integer, DAL.OBJ.ServiceDevice)

    Protected _service As ServiceBase

    ''' <summary>
    ''' Scans the heartbeat wrappers rather than the target lookup, so every built connection with
    ''' that target is returned; the list is empty if there are none.
    ''' </summary>
    Public Function GetConnectionByTargetType(ct As ConnectionTargets) As List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Dim lst As New List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        For Each con As ConHeartBeat In _dictConPK.Values
            If con.Con.NMCon.Target = ct Then
                lst.Add(con.Con)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' when device has a specific connection primary key, need to add it if it is valid
    ''' </summary>
    ''' <param name="sdict"></param>
    ''' <param name="cfd"></param>
    ''' <remarks></remarks>
    Public Sub AddToConnectionList(sdict As Dictionary(Of DeviceTypes, DAL.OBJ.ServiceDevice), cfd As ConFoundDict)
        ' A device whose NMConnectionPk is zero has no pinned connection and is skipped, and a
        ' nonzero key that was never built is also skipped without notice.
        For Each sd As DAL.OBJ.ServiceDevice In sdict.Values
            Dim cpk As Integer = sd.NMConnectionPk
            If cpk <> 0 Then
                If _dictConPK.ContainsKey(cpk) Then
                    cfd.AddIfNotThere(_dictConPK(cpk).Con)
                End If
            End If
        Next
    End Sub

    Public Sub AddToConnectionList(lstContargets As List(Of ConnectionTargets), cfd As ConFoundDict, ua As DAL.OBJ.UserAvailable)
        Dim con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild = Nothing
        For Each ct As ConnectionTargets In lstContargets
            ' Every case except SQL_WebPage does the same by-target lookup as Case Else. The
            ' SQL_WebPage case reads ua.ZonePKIntList, so ua must not be Nothing when the list
            ' holds that target.
            Select Case ct
                Case ConnectionTargets.SQL_WebPage
                    ' Every zone with a mapped connection is offered here, unlike
                    ' GetConnectionList which stops at the first; ConFoundDict drops repeats.
                    For Each zone_pk As Integer In ua.ZonePKIntList
                        If _dictZonePK.TryGetValue(zone_pk, con) Then
                            cfd.AddIfNotThere(con)
                        End If
                    Next

                Case ConnectionTargets.WebServices_MobileApps
                    If _dictConTargetTypes.TryGetFirstValue(ct, con) Then
                        cfd.AddIfNotThere(con)
                    End If

                Case ConnectionTargets.FileGeneration
                    If _dictConTargetTypes.TryGetFirstValue(ct, con) Then
                        cfd.AddIfNotThere(con)
                    End If
                Case ConnectionTargets.File_Records_
                    If _dictConTargetTypes.TryGetFirstValue(ct, con) Then
                        cfd.AddIfNotThere(con)
                    End If
                Case ConnectionTargets.File_ProcessChange60
                    If _dictConTargetTypes.TryGetFirstValue(ct, con) Then
                        cfd.AddIfNotThere(con)
                    End If

                Case Else
                    If _dictConTargetTypes.TryGetFirstValue(ct, con) Then
                        cfd.AddIfNotThere(con)
                    End If
            End Select
        Next
    End Sub

    Public Sub AddToConnectionList(con As DAL.OBJ.NMConnection, cfd As ConFoundDict, ua As DAL.OBJ.UserAvailable)

    End Sub

    ''' <summary>
    ''' Something down from here is trying to send a message to a device, find out which connection
    ''' </summary>
    ''' <param name="dictsd"></param>
    ''' <param name="ua"></param>
    ''' <returns></returns>
    ''' <remarks>_dictConTargetTypes handles most things, except zone connections</remarks>
    Public Function GetConnectionList(dictsd As Dictionary(Of DeviceTypes, DAL.OBJ.ServiceDevice), ua As DAL.OBJ.UserAvailable) As List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Dim lst As New List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Dim target As ConnectionTargets
        Dim _con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild = Nothing
        Dim connectionParent As Integer

        ' Connection objects are shared, so SdSend is overwritten per device. If two devices
        ' resolve to the same connection, the list holds it twice and both entries show the later
        ' device.
        For Each sdevice As DAL.OBJ.ServiceDevice In dictsd.Values
            ' Reset so a connection found for the previous device cannot carry into this device's
            ' checks.
            _con = Nothing
            connectionParent = sdevice.NMConnectionPk

            '------------------------------------------------------------------------------------
            ' 1) Device pinned to a specific NMConnection via NMConnection_Parent.
            '    The SD carries the connection primary key directly, so we send
            '    through that exact connection.
            '------------------------------------------------------------------------------------
            If connectionParent <> 0 Then
                If _dictConPK.ContainsKey(connectionParent) Then
                    _con = _dictConPK(connectionParent).Con
                    _con.SdSend = sdevice
                    lst.Add(_con)
                Else
                    'the pinned connection is not in the built list (deleted, disabled,
                    'or simply not built). Do NOT silently fall back to the device type's
                    'default connection - the intent of NMConnection_Parent is that the
                    'device ONLY goes through that one chosen connection. Surface it so
                    'the "no connection found" condition is visible instead of leaking
                    'through the wrong (e.g. TCP service) connection.
                    Try
                        ' Any exception from the log write is swallowed so the loop still reaches
                        ' the next device.
                        DF.DebugWrite("TARGET_SKIP device=" & sdevice.DeviceName & "#" & sdevice.PrimaryKey & " type=" & sdevice.DeviceType.ToString &
                                      " NMConnection_Parent=" & connectionParent & " - that connection is NOT in the built connection list, so " &
                                      "this device gets NOTHING. Check the connection exists and " &
                                      "is enabled, or clear NMConnection_Parent to fall back to " &
                                      "the device type's default connection.")
                    Catch
                    End Try
                End If
                ' Pinned devices never reach the target lookup below, whether or not their
                ' connection was found.
                GoTo nextsd  '-------------------------------------------------------- BRANCH NEXT SD ------------------
            End If
            '------------------------------------------------------------------------------------
            'connection is defined by target and connection type
            Dim ispod As Boolean
            ' The target comes from the device type alone; the user's zones only matter for the
            ' SQL_WebPage and Case Else branches.
            target = NMApp.DeviceHelper.GetConnectionTarget(sdevice.DeviceType, ispod)
            Select Case target
                ' Each of these targets takes one connection from the by-target lookup; when none
                ' was built for the target the device adds nothing.
                Case ConnectionTargets.Podcasts_Cmm
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.SSRS
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.SMTP_EMAIL
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.FileGeneration
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.WebServices_MobileApps
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.CDYNE_TTS
                    If _dictConTargetTypes.TryGetFirstValue(target, _con) Then
                        lst.Add(_con)
                        _con.SdSend = sdevice
                    End If
                Case ConnectionTargets.SQL_WebPage     'per user available device only
                    ' Without a user, the device goes through every SQL_WebPage connection that
                    ' was built.
                    If ua Is Nothing Then
                        Dim _dict As Dictionary(Of Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild) = Nothing
                        If _dictConTargetTypes.TryGetDict(ConnectionTargets.SQL_WebPage, _dict) Then
                            For Each _con In _dict.Values
                                lst.Add(_con)
                                _con.SdSend = sdevice
                            Next
                        End If
                    Else
                        ' Zones are tried in ZonePKIntList order and the first mapped one wins;
                        ' with zones 5 and 9 where only 9 is mapped, 9's connection is used.
                        For Each zone_pk As Integer In ua.ZonePKIntList
                            If _dictZonePK.TryGetValue(zone_pk, _con) Then
                                lst.Add(_con)
                                _con.SdSend = sdevice
                                Exit For        'once found the connection parent get the device is wants and get out
                            End If
                        Next
                    End If
                ' Any other target is reached only through a user's zone, so with ua Nothing such
                ' a device gets no connection.
                Case Else
                    'look for devices that have zone connections defined (user available only)
                    'only one connection for any zone is found.
                    'the connection has the zone information in the sd table
                    If ua IsNot Nothing Then
                        For Each zone_pk As Integer In ua.ZonePKIntList
                            If _dictZonePK.TryGetValue(zone_pk, _con) Then
                                lst.Add(_con)
                                _con.SdSend = sdevice
                                Exit For        'once found the connection parent get the device is wants and get out
                            End If
                        Next
                    End If
            End Select
nextsd:
        Next
        Return lst

    End Function

    ''' <summary>
    ''' Leaves _service as Nothing, which OtherInit then hands to mobile connections as their
    ''' ServiceParent.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal service As ServiceBase)
        _service = service
    End Sub

    ''' <summary>
    ''' Returns the live field, so a reference held by a caller sees the contents replaced when Init
    ''' rebuilds.
    ''' </summary>
    Public ReadOnly Property dictConPKTT As HTDict(Of ConnectionTargets, Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Get
            Return _dictConTargetTypes
        End Get
    End Property

    Public ReadOnly Property dictZonePK As Dictionary(Of Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Get
            Return _dictZonePK
        End Get
    End Property

    Public ReadOnly Property dictConPK As Dictionary(Of Integer, ConHeartBeat)
        Get
            Return _dictConPK
        End Get
    End Property

    Public ReadOnly Property dictSD As Dictionary(Of Integer, DAL.OBJ.ServiceDevice)
        Get
            Return _dictSD
        End Get
    End Property

    ''' <summary>
    ''' read db and create all the lookups
    ''' </summary>
    ''' <param name="logger"></param>
    ''' <remarks></remarks>
    Public Overridable Sub Init(logger As DebugSettings.IDebugBase)
        ' Both builds start by clearing their own collections, so Init can be called again to
        ' reload from the database.
        BuildDeviceDictionary()
        BuildConnectionDict(logger)
    End Sub

    Protected Sub BuildDeviceDictionary()
        _dictSD.Clear()
        ' Dictionary.Add throws if two devices share a primary key, ending the build partway.
        Dim lst As List(Of DAL.OBJ.ServiceDevice) = DAL.OBJ.ServiceDevice.DB.GetAllDevicesandConParent
        For Each sd As DAL.OBJ.ServiceDevice In lst
            _dictSD.Add(sd.PrimaryKey, sd)
        Next
    End Sub

    Protected Sub OtherInit(pcon As NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        ' Only mobile web service connections need the owning service; the cast throws if the
        ' built object for that target is not a WebclientMobileConnection.
        Select Case pcon.NMCon.Target
            Case ConnectionTargets.WebServices_MobileApps
                CType(pcon, ServiceFuncs._Connections.Targets.Mobile.WebclientMobileConnection).ServiceParent = _service
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Create all the connections for the service/agent
    ''' </summary>
    ''' <param name="logger"></param>
    ''' <remarks></remarks>
    Protected Sub BuildConnectionDict(logger As DebugSettings.IDebugBase)
        ' All four collections are cleared together so lookups from an earlier build never mix
        ' with this one.
        _dictConTargetTypes.Clear()
        _lst.Clear()
        _dictZonePK.Clear()
        _dictConPK.Clear()
        Dim pcon As NMLogic.LogicServiceFuncs.IOutputConnectionBuild = Nothing
        Dim lstCont As List(Of DAL.OBJ.NMConnection) = DAL.OBJ.NMConnection.DB.GetNotifyTargets
        For Each con As DAL.OBJ.NMConnection In lstCont

            ' Nothing means no connection could be built for this row; it is logged when a logger
            ' exists and skipped so the rest still build.
            pcon = NotifyConnectionTargetFinder.GetNewConnection(con, ConnectionTargets.SMTP_EMAIL)
            If pcon IsNot Nothing Then
                ' Each connection is initialised, given its settings and linked to the service
                ' before it is placed in any lookup.
                pcon.Init(logger)
                pcon.BuildConGetSettings(con)
                OtherInit(pcon)
                _dictConTargetTypes.Add(con.Target, con.PrimaryKey, pcon)       'key , val are the pk of the connection target
                ' Dictionary.Add throws on a repeated connection primary key, which would stop the
                ' rebuild with the lookups half filled.
                _dictConPK.Add(con.PrimaryKey, New ConHeartBeat(pcon))
                _lst.Add(pcon)
            ElseIf logger IsNot Nothing Then
                logger.DebugWrite("no connection created for " & con.ToString)
            End If
        Next
        If logger IsNot Nothing Then
            Dim mobileAppCount As Integer = 0
            ' Reuses pcon as the loop variable; this count only feeds the log line.
            For Each pcon In _lst
                If pcon.NMCon IsNot Nothing AndAlso pcon.NMCon.Target = ConnectionTargets.WebServices_MobileApps Then
                    mobileAppCount += 1
                End If
            Next
            logger.DebugWrite("CONN_REBUILD targets=" & _lst.Count &
                              " heartbeatentries=" & _dictConPK.Count &
                              " mobileappconnections=" & mobileAppCount)
        End If
        'if anything is missing here then NotifyConnectionTargetFinder.GetNewConnection needs to be updated
        Dim lstZone As List(Of DAL.OBJ.Zone) = DAL.OBJ.Zone.DB.GetConParents
        ' The zone mapping must come after the connection loop because it reads _dictConPK.
        Dim Zone_pk As Integer
        Dim con_pk As Integer
        For Each z As DAL.OBJ.Zone In lstZone
            Zone_pk = z.PrimaryKey
            con_pk = z.NMConnectionPk
            ' The first row for a zone wins, and a zone whose connection was not built gets no
            ' entry; zone 4 pointing at unbuilt connection 12 is left out.
            If _dictZonePK.ContainsKey(Zone_pk) = False AndAlso _dictConPK.ContainsKey(con_pk) Then
                _dictZonePK.Add(Zone_pk, _dictConPK(con_pk).Con)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects connections found for one request so each connection and each connection type
    ''' appears once.
    ''' </summary>
    Public Class ConFoundDict
        Private DictCon As New Dictionary(Of Integer, NMLogic.LogicServiceFuncs.IOutputConnectionBuild) 'keyed on PK

        ''' <summary>
        ''' only allow one connection with each target per device
        ''' </summary>
        ''' <param name="con"></param>
        ''' <remarks></remarks>
        Public Sub AddIfNotThere(con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
            ' An empty collection accepts any connection. Otherwise a known primary key is
            ' ignored, and a new one is added only if no stored connection has the same
            ' ConnectionType; with pk 3 stored, pk 7 of the same type is dropped, so the first
            ' offered wins.
            If DictCon.Count > 0 Then
                If DictCon.ContainsKey(con.Connectionpk) = False Then
                    For Each c As NMLogic.LogicServiceFuncs.IOutputConnectionBuild In DictCon.Values
                        If c.NMCon.ConnectionType = con.NMCon.ConnectionType Then
                            Exit Sub
                        End If
                    Next
                    DictCon.Add(con.Connectionpk, con)
                End If
            Else
                DictCon.Add(con.Connectionpk, con)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new list, so changes by the caller leave the collected set untouched.
        ''' </summary>
        Public Function Getlist() As List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
            Dim lst As New List(Of NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
            For Each con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild In DictCon.Values
                lst.Add(con)
            Next
            Return lst
        End Function
    End Class

    ''' <summary>
    ''' Holds one device set, its connection targets and the finder that owns the lookups, for a
    ''' single search.
    ''' </summary>
    Public Class DevicesandContargets
        Friend dictsd As Dictionary(Of DeviceTypes, DAL.OBJ.ServiceDevice)
        Friend lstContargets As List(Of ConnectionTargets)
        Friend TargetFinder As TargetFinderBase

        ''' <summary>
        ''' Wraps one device; lstContargets stays Nothing with this constructor.
        ''' </summary>
        Friend Sub New(parent As TargetFinderBase, sd As DAL.OBJ.ServiceDevice)
            TargetFinder = parent
            dictsd = New Dictionary(Of DeviceTypes, DAL.OBJ.ServiceDevice)
            dictsd.Add(sd.DeviceType, sd)
        End Sub

        Friend Sub New(parent As TargetFinderBase, ua As DAL.OBJ.UserAvailable)
            TargetFinder = parent
            ' The user's devices are resolved against the finder's device dictionary, so Init must
            ' already have run.
            dictsd = ua.GetAlldevices(parent.dictSD)
            lstContargets = New List(Of ConnectionTargets)
            Dim ct As ConnectionTargets

            ' One target is added per device type, so several types can repeat a target;
            ' ConFoundDict absorbs the resulting repeats in AddToConnectionList.
            For Each dt As DeviceTypes In dictsd.Keys
                ct = NMApp.DeviceHelper.GetConnectionTargets(dt)
                lstContargets.Add(ct)
            Next
            parent = Nothing
        End Sub

        Friend Function GetServiceDevice(con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild) As DAL.OBJ.ServiceDevice
            Dim isPod As Boolean
            Dim sd As DAL.OBJ.ServiceDevice = Nothing
            ' Maps the connection's target back to a device type and returns the user's device
            ' only when isPod comes back True and that type is present, otherwise Nothing.
            Dim dt As DeviceTypes = NMApp.DeviceHelper.GetDeviceType(con.NMCon.Target, isPod)
            If isPod AndAlso dictsd.ContainsKey(dt) Then
                sd = dictsd(dt)
            End If
            Return sd
        End Function
    End Class

End Class
End Namespace
