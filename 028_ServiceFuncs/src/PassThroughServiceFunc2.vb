' Receives data on passthrough source connections, splits it into ASCII message strings and
' forwards each one to a named pipe for its source and to every passthrough target connection,
' each path applying its own filter. InitFunctions builds the shared decoder, the source wrappers,
' the pipe servers and the targets, all keyed by connection primary key. ConnectFunctions must run
' afterwards to open them, and StopMe closes what it opened. Incoming bytes go from a source
' connection through SourceNMCON.HandleMessage to HandleMessagesinOrder2. There NMPipeCollection
' first splits the buffer and serves the pipe, and the strings it returns, with any message
' decoded on the way, are then offered to each target. The base thread class calls WorkerFunction,
' which reloads filters when ShouldRefresh is set.
Imports SQLLib.Serv.Init
Imports DAL.OBJ
Imports CR.Bytes
Imports DORMERIX
Imports NMLogic.LogicServiceFuncs
Imports System.Net.Sockets
Imports TComm.ResultBased.Pipes
Imports NMApp.NMCommunication


Imports DAL.Interfaces

Public Class PassThroughServiceFunc2
    Inherits CR.ThreadClasses.SafeNewThread
    Implements IWinServFunctions

    ''' <summary>
    ''' Shared by the pipe collection and the target loop. InitFunctions creates and refreshes it
    ''' before any source or pipe is built, so it is in place before ConnectFunctions opens
    ''' anything.
    ''' </summary>
    Private _decoder As MsgDecoding.Decoding.DecoderBase

    ''' <summary>
    ''' Target connections keyed by NMConnection primary key; RefreshFilters uses the same key to
    ''' find the target whose filter it replaces.
    ''' </summary>
    Private _DictConTarget As New Dictionary(Of Integer, NMLogic.LogicServiceFuncs.IPassThroughConnectionOut)

    Private Event IWinServFunctions_OnStop() Implements IWinServFunctions.OnStop

    Private _IsStarting As Boolean

    Public Sub New()
        Me.Writer = NMApp.Debugging.PassThroughDebugger.This
    End Sub

    Public Sub StartupComplete() Implements IWinServFunctions.StartupComplete
    End Sub

    ''' <summary>
    ''' Order matters: the decoder must exist before messages can be decoded, and sources and pipes
    ''' are both keyed by source primary key so HandleMessage finds splitter and pipe by the same
    ''' key. The three loaders catch and log their own errors. An exception from the decoder or the
    ''' SelbeNor filter load skips every later step.
    ''' </summary>
    Public Overridable Sub InitFunctions() Implements SQLLib.Serv.Init.IWinServFunctions.InitFunctions
        Try
            _decoder = New MsgDecoding.Decoding.DecoderBase(False)
            _decoder.Refresh()
            InitSourceCons()

            _NMPipeCollection.InitySelbenorPipeServers()
            InitConTargets()

        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try
    End Sub

    Public ReadOnly Property PassthroughFilterList As List(Of DAL.OBJ.PassThroughFilter)
        Get
            ' Returns Nothing when targets were never loaded. Otherwise it gives one entry per
            ' target, in list order, taken from the filter attached in InitConTargets.
            If Not _NMconTargetList Is Nothing Then
                Dim lst As New List(Of DAL.OBJ.PassThroughFilter)
                For Each nmcon In _NMconTargetList
                    lst.Add(nmcon.PassThoughFilter_Child)
                Next
                Return lst
            End If
        End Get
    End Property

    Private _wsinit As WinServiceInit

    ''' <summary>
    ''' Looks up a source's splitter by primary key; an unknown key falls through and returns
    ''' Nothing, as does a source whose splitter type was not recognised.
    ''' </summary>
    Public Function GetSplitter(pk As Integer) As NMLogic.LogicServiceFuncs.Splitters.SplitterBase
        If _dictConSources.ContainsKey(pk) Then
            Return _dictConSources(pk).Spltr
        End If
    End Function

    ''' <summary>
    ''' Two filter stores are refreshed: first the single SelbeNor filter held by the pipe
    ''' collection, then each non-SelbeNor filter, matched to its target through the parent
    ''' connection's primary key. Filters whose connection is not a loaded target are ignored, and
    ''' targets with no matching filter keep their current one.
    ''' </summary>
    Public Sub RefreshFilters()
        _NMPipeCollection.refreshfilter()
        Dim lst As List(Of DAL.OBJ.PassThroughFilter)
        lst = PassThroughFilter.DB.GetNonSelbenorPassthroughFilters

        For Each pfilt In lst
            Dim pk As Integer
            pk = pfilt.NMConnection_Parent.PrimaryKey
            If _DictConTarget.ContainsKey(pk) Then
                _DictConTarget(pk).Filter = pfilt
            End If
        Next
    End Sub

    Private _NMPipeCollection As New NMPipeCollection(Me)

    Private _dictConSources As New Dictionary(Of Integer, SourceNMCON)

    Public ReadOnly Property Decoder() As MsgDecoding.Decoding.DecoderBase
        Get
            Return _decoder
        End Get

    End Property

    ''' <summary>
    ''' Only connections that stay open are connected here. Sources and targets flagged
    ''' ConnectEachTime are skipped, and so are sources with no chosen connection and disabled
    ''' targets. Pipe servers start listening first. The function always returns True.
    ''' </summary>
    Public Function ConnectFunctions() As Boolean Implements SQLLib.Serv.Init.IWinServFunctions.ConnectFunctions

        _NMPipeCollection.Open()
        For Each scon In _dictConSources.Values
            If Not scon.NMCON.ConnectEachTime AndAlso scon._SourceCon IsNot Nothing Then
                scon._SourceCon.Connect()
            End If
        Next
        If Not _DictConTarget Is Nothing Then

            For Each con In _DictConTarget.Values
                If Not con.ConnectEachTime AndAlso con.Nmcon.Enabled Then
                    con.Open()
                End If
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' Mirrors ConnectFunctions: pipes close first, then persistent sources, then persistent
    ''' targets that report connected.
    ''' </summary>
    Public Sub StopMe() Implements SQLLib.Serv.Init.IWinServFunctions.StopMe
        _NMPipeCollection.Close()

        For Each scon In _dictConSources.Values
            If Not scon.NMCON.ConnectEachTime AndAlso scon._SourceCon IsNot Nothing Then
                scon._SourceCon.Close(False)
            End If
        Next


        For Each con In _DictConTarget.Values
            If Not con.ConnectEachTime AndAlso con.IsConnected Then
                con.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' True as soon as any target is connected. With no targets, or none connected, the getter ends
    ''' without a value and returns False. Sources and pipes are not considered.
    ''' </summary>
    Public ReadOnly Property isConnectedorRunning() As Boolean Implements SQLLib.Serv.Init.IWinServFunctions.isConnectedorRunning
        Get
            For Each con In _DictConTarget.Values
                If con.IsConnected Then Return True
            Next
        End Get
    End Property

    Public Overrides ReadOnly Property RefreshMinutes() As Integer
        'used for the thread class...
        Get
            Return 5
        End Get
    End Property

    ''' <summary>
    ''' Runs from the base thread class loop; filters are reloaded only when the base class's
    ''' ShouldRefresh is True.
    ''' </summary>
    Protected Overrides Sub WorkerFunction()
        If ShouldRefresh Then
            RefreshFilters()
        End If
    End Sub

    Protected Overrides ReadOnly Property ReadTimeMS() As Integer
        Get
            Return 5000
        End Get
    End Property

    ''' <summary>
    ''' One pipe name per source device; for example, a setting of "PT" and a device named "Dev1"
    ''' give "PT_Dev1".
    ''' </summary>
    Public Shared ReadOnly Property Pipename(nmcon As NMConnection) As String
        Get
            Return NMApp.Settings.PassThroughPipeName & "_" & nmcon.DeviceName
        End Get
    End Property
    Protected Overrides ReadOnly Property Name() As String
        Get
            Return "PassThroughService"
        End Get
    End Property


    Public Property IsStarting As Boolean Implements IWinServFunctions.IsStarting
        Get
            Return _IsStarting
        End Get
        Set(value As Boolean)
            _IsStarting = value
        End Set
    End Property


    Public Property WinServiceInit() As WinServiceInit Implements IWinServFunctions.WinServiceInit
        Get
            Return _wsinit
        End Get
        Set(value As WinServiceInit)
            _wsinit = value
        End Set
    End Property


    ''' <summary>
    ''' Closes only per-send targets (ConnectEachTime) that are still connected, the kind
    ''' ConnectFunctions and StopMe leave alone.
    ''' </summary>
    Private Sub CloseTargets(lstcon As List(Of IPassThroughConnectionOut))
        For Each pcon In lstcon
            If pcon.ConnectEachTime AndAlso pcon.IsConnected Then
                pcon.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Result of one split. lst holds the raw message strings, CMList holds the same strings in
    ''' order with any decoded message attached, and wasDecoded records that the pipe path already
    ''' ran the decoder.
    ''' </summary>
    Private Class StringCMList
        Public lst As New List(Of String)
        Public CMList As New List(Of CMString)
        Public wasDecoded As Boolean = False
    End Class

    ''' <summary>
    ''' Pairs a split message string with its decoded CurrentMessage, which stays Nothing until some
    ''' path decodes it; DebugName adds event and zone names to log lines once it is decoded.
    ''' </summary>
    Private Class CMString
        Public Str As String
        Public CM As CurrentMessage
        Public Sub New(str As String)
            Me.Str = str
        End Sub


        Public ReadOnly Property DebugName As String
            Get
                If Not CM Is Nothing Then
                    Return CM.NotifyEventName & " " & CM.ZoneName & " " & Str
                Else
                    Return Str
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Sends the original string as ASCII bytes, and only if this target's own filter accepts the
    ''' decoded message; rejections are only logged.
    ''' </summary>
    Private Sub SendCMSOut(cms As CMString, pcon As NMLogic.LogicServiceFuncs.IPassThroughConnectionOut)
        If pcon.Allow(cms.CM) Then
            Dim output As Byte()
            output = System.Text.Encoding.ASCII.GetBytes(cms.Str)
            pcon.SendBuffDirect(output, output.Length)
        Else
            DF.DebugWrite("failed target filter on string " & pcon.Name & " " & cms.DebugName)

        End If
    End Sub

    ''' <summary>
    ''' Splits the buffer and serves the pipe once, then offers every message to every target. A
    ''' filtering target reuses a message that is already decoded. If the pipe path did not decode,
    ''' the string is decoded here and stored on the CMString, so later targets reuse it. If the
    ''' pipe path decoded and failed, filtering targets skip that message without a log line.
    ''' Passthrough-only targets get every string unchanged. The function returns Nothing.
    ''' </summary>
    Public Overridable Function HandleMessagesinOrder2(nmcon As NMConnection, _splitter As IMessageSplitter, Buffer() As Byte, bytesread As Integer) As Byte()
        'handles all messages in the buffer until it contains no complete messages
        Dim lststr As StringCMList = _NMPipeCollection.Handlemessage(nmcon, _splitter, Buffer, bytesread)

        For Each pcon In _DictConTarget.Values
            If pcon.Shouldfilter Then

                'first check if pipecolln msgs have been decoded
                For Each cms In lststr.CMList
                    If Not cms.CM Is Nothing Then

                        SendCMSOut(cms, pcon)
                    Else
                        If Not lststr.wasDecoded Then
                            'decode and try
                            cms.CM = _decoder.Decode(cms.Str, nmcon.PrimaryKey, Nothing)

                            If Not cms.CM Is Nothing Then

                                SendCMSOut(cms, pcon)
                            Else
                                DF.DebugWrite("Decode fail " & pcon.Name & " " & cms.DebugName)
                            End If

                        End If

                    End If

                Next

            ElseIf pcon.ShouldPassthrough Then
                'just send everything out
                For Each cms In lststr.CMList

                    Dim output As Byte()
                    output = System.Text.Encoding.ASCII.GetBytes(cms.Str)
                    pcon.SendBuffDirect(output, output.Length)

                Next
            Else
                DF.DebugWrite("connection not to passthrough " & pcon.Name)
            End If
        Next
    End Function


    ''' <summary>
    ''' Entry point keyed by the connection's primary key; a connection that is not a loaded source
    ''' gets Nothing back, with no processing and no log.
    ''' </summary>
    Public Function HandleMessage(nmcon As NMConnection, Buffer() As Byte, bytesread As Integer) As Byte()
        'handles all messages in the buffer until it contains no complete messages
        If _dictConSources.ContainsKey(nmcon.PrimaryKey) Then
            Dim _splitter As IMessageSplitter
            _splitter = _dictConSources(nmcon.PrimaryKey).Spltr

            Return HandleMessagesinOrder2(nmcon, _splitter, Buffer, bytesread)
        End If

    End Function

    Private _NMconSourceList As List(Of DAL.OBJ.NMConnection)

    Public ReadOnly Property NMconSourceList As List(Of DAL.OBJ.NMConnection)
        Get
            Return _NMconSourceList
        End Get
    End Property

    ''' <summary>
    ''' Source list comes from the database. A duplicate primary key makes Dictionary.Add throw,
    ''' which is logged and stops the remaining sources from being added.
    ''' </summary>
    Private Sub InitSourceCons()
        Try
            _NMconSourceList = DAL.OBJ.NMConnection.DB.GetPassthroughSourcecons
            For Each nmcon In _NMconSourceList
                _dictConSources.Add(nmcon.PrimaryKey, New SourceNMCON(nmcon, Me))
            Next
        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps one source connection: it registers as that connection's message handler and holds the
    ''' splitter used for every read from it, so split state stays per source.
    ''' </summary>
    Public Class SourceNMCON
        Implements NMLogic.LogicServiceFuncs.IMessageHandler

        Friend _SourceCon As IConnectionwithSend
        Friend NMCON As DAL.OBJ.NMConnection
        Friend Spltr As NMLogic.LogicServiceFuncs.Splitters.SplitterBase
        Dim parent As PassThroughServiceFunc2

        Public Sub New(nmcon As DAL.OBJ.NMConnection, parent As PassThroughServiceFunc2)
            Me.parent = parent
            Me.NMCON = nmcon
            ' A Nothing result leaves the source with no handler registered, and ConnectFunctions
            ' and StopMe then skip it.
            _SourceCon = _Connections.ConnectionChooser.ChooseConnection(nmcon)
            If _SourceCon IsNot Nothing Then
                _SourceCon.MessageHandler = Me
            End If

            SetSplitter()
        End Sub

        ''' <summary>
        ''' Picks the splitter class from the connection's splitter record, and each branch gives
        ''' the new splitter that record. An unrecognised type is only logged and leaves Spltr
        ''' Nothing.
        ''' </summary>
        Private Sub SetSplitter()
            Dim spl As Splitter
            spl = NMCON.Splitter_Parent
            Select Case spl.SplitterType
                Case NMApp.Splitters.StartEndChars
                    Spltr = New NMLogic.LogicServiceFuncs.Splitters.StartEndCharSplitter
                    Spltr.SplitterInfo = spl
                Case NMApp.Splitters.NoRepeat
                    Spltr = New NMLogic.LogicServiceFuncs.Splitters.NoRepeatSplitter
                    Spltr.SplitterInfo = spl
                Case NMApp.Splitters.GenericStartEnd
                    Spltr = New NMLogic.LogicServiceFuncs.Splitters.GenericStartEndSplitter
                    Spltr.SplitterInfo = spl
                Case Else
                    DF.DebugWrite("splitter not Found")

            End Select
        End Sub

        ''' <summary>
        ''' Passes the received buffer to the parent with the source's own splitter and always
        ''' returns Nothing rather than a ByteAppender.
        ''' </summary>
        Public Function HandleMessage(ba As ByteAppender, BytesRecieved As Integer) As ByteAppender _
                                           Implements NMLogic.LogicServiceFuncs.IMessageHandler.HandleMessage

            parent.HandleMessagesinOrder2(NMCON, Spltr, ba.Buff, BytesRecieved)
            Return Nothing
        End Function
    End Class
    Private _NMconTargetList As List(Of DAL.OBJ.NMConnection)

    Public ReadOnly Property NMconTargetList As List(Of DAL.OBJ.NMConnection)
        Get
            Return _NMconTargetList
        End Get
    End Property

    ''' <summary>
    ''' Each target's filter is loaded separately and stored on the connection object before the
    ''' outgoing connection is built with it; a duplicate primary key ends the loop through the
    ''' caught exception.
    ''' </summary>
    Private Sub InitConTargets()
        Try

            _NMconTargetList = NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.PassThrough)
            For Each nmcon In _NMconTargetList
                'not sure if the NMdal class can select the child object.-- not going to change the whole database logic.
                nmcon.PassThoughFilter_Child = PassThroughFilter.DB.GetPassthroughFilter(nmcon)
                Dim targcon As New ServiceFuncs.LogicServiceFuncs.PassThroughConnectionOut(nmcon, nmcon.PassThoughFilter_Child)
                _DictConTarget.Add(nmcon.PrimaryKey, targcon)
            Next
        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Holds one heartbeat pipe server per source, keyed by source primary key, and the single
    ''' SelbeNor filter that decides what all of them receive.
    ''' </summary>
    Private Class NMPipeCollection

        Private _PassThroughFilter As IPassThroughFilter

        Private _dict As New Dictionary(Of Integer, SinglPipeServerWithHeartbeat)
        Private _parent As PassThroughServiceFunc2
        Private _Logger As DebugSettings.IDebugBase
        Public Sub New(parent As PassThroughServiceFunc2)
            _parent = parent


        End Sub

        ''' <summary>
        ''' Loads the filter first, then queries the source connections again so each pipe's key
        ''' matches its entry in _dictConSources. Servers are only created here; Open starts them.
        ''' </summary>
        Public Sub InitySelbenorPipeServers()
            refreshfilter()

            Try

                For Each nmcon In DAL.OBJ.NMConnection.DB.GetPassthroughSourcecons
                    Dim ns = New SinglPipeServerWithHeartbeat(nmcon.DeviceName, PassThroughServiceFunc2.Pipename(nmcon))
                    _dict.Add(nmcon.PrimaryKey, ns)
                Next

            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Only the SelbeNor filter is held here. Filters for the other targets are refreshed
        ''' in RefreshFilters.
        ''' </summary>
        Friend Sub refreshfilter()
            _PassThroughFilter = DAL.OBJ.PassThroughFilter.DB.GetSelbenorPassthroughFilter
        End Sub

        ''' <summary>
        ''' Returns an empty list for a zero-byte read. Otherwise it copies exactly bytesread bytes,
        ''' converts them as ASCII, feeds the splitter and wraps each message the splitter returns.
        ''' Decoded results stay on the CMString for the target loop.
        ''' </summary>
        Public Function Handlemessage(nmcon As NMConnection, _splitter As IMessageSplitter, Buffer() As Byte, bytesread As Integer) As StringCMList
            Dim retstrs As New StringCMList
            If bytesread = 0 Then
            Else

                Dim tempbytes As Byte()
                tempbytes = System.Array.CreateInstance(GetType(Byte), bytesread)
                Array.Copy(Buffer, 0, tempbytes, 0, bytesread)
                Dim tempstr As String
                tempstr = System.Text.Encoding.ASCII.GetString(tempbytes)
                If tempstr.Length > bytesread Then
                    tempstr = tempstr.Substring(0, bytesread) 'doing this because it seems to be a bug where the last character might be wrong.
                End If
                _splitter.AddString(tempstr)
                retstrs.lst = _splitter.RemoveMessages()

                ' Reads that complete no message are logged together with the raw text.
                If retstrs.lst.Count = 0 Then
                    DF.DebugWrite("Split Fail " & nmcon.DeviceName & tempstr)
                End If
                For Each str As String In retstrs.lst
                    Dim cmstring As New CMString(str)
                    retstrs.CMList.Add(cmstring)

                    ' A message reaches the pipe only when the server is up and a client is
                    ' connected. It goes raw when ShouldSendDirect is True, or after decoding and
                    ' passing the SelbeNor filter when Shouldfilter is True.
                    If _dict.ContainsKey(nmcon.PrimaryKey) Then
                        Dim pc = _dict(nmcon.PrimaryKey)
                        If pc.IsConnected AndAlso pc.ClientConnected Then
                            ' With a loaded filter whose ShouldPassthrough is False, neither
                            ' branch applies and the pipe gets nothing.
                            If ShouldSendDirect Then
                                Dim output As Byte()
                                output = System.Text.Encoding.ASCII.GetBytes(str)
                                pc.SendBytes(New ByteAppender(output))
                            ElseIf Shouldfilter Then

                                cmstring.CM = _parent._decoder.Decode(str, nmcon.PrimaryKey, Nothing)
                                ' Marks the whole list as decoded, so the target loop will not
                                ' retry strings whose decode failed here.
                                retstrs.wasDecoded = True

                                If Not cmstring.CM Is Nothing Then
                                    If Allow(cmstring.CM) Then

                                        Dim output As Byte()
                                        output = System.Text.Encoding.ASCII.GetBytes(str)
                                        pc.SendBytes(New ByteAppender(output))
                                    Else

                                        DF.DebugWrite("Filter Fail on pipecolln handlemsg" & cmstring.DebugName)
                                    End If
                                Else
                                    DF.DebugWrite("Decode fail on pipecolln handlemsg" & cmstring.DebugName)
                                End If
                            End If
                        End If
                    End If

                Next

            End If
            Return retstrs
        End Function

        Public Property Logger As DebugSettings.IDebugBase
            Get
                Return _Logger
            End Get
            Set(value As DebugSettings.IDebugBase)
                _Logger = value
            End Set
        End Property

        Public Function Close() As Boolean
            For Each pc In _dict.Values
                pc.Close()
            Next
        End Function

        Public Function Open() As Boolean
            For Each pc In _dict.Values
                pc.StartListening()
            Next
        End Function

        Public Function Allow(cm As CurrentMessage) As Boolean
            ' No SelbeNor filter loaded means every message is allowed.
            If _PassThroughFilter Is Nothing Then
                Return True
            Else
                Return _PassThroughFilter.Allow(cm)
            End If
        End Function

        ''' <summary>
        ''' No filter, or a passthrough filter with no filter rules, gives True. A passthrough
        ''' filter with rules, or a non-passthrough filter, gives False.
        ''' </summary>
        Public ReadOnly Property ShouldSendDirect As Boolean
            Get
                If _PassThroughFilter Is Nothing Then
                    Return True
                ElseIf _PassThroughFilter.ShouldPassthrough AndAlso Not _PassThroughFilter.HasFilter Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' True only for a loaded filter that is passthrough and HasFilter; a non-passthrough
        ''' filter leaves the getter without a value, so it returns False.
        ''' </summary>
        Public ReadOnly Property Shouldfilter As Boolean
            Get
                If _PassThroughFilter Is Nothing Then
                    Return False
                ElseIf _PassThroughFilter.ShouldPassthrough Then
                    Return _PassThroughFilter.HasFilter
                End If

            End Get
        End Property

    End Class
End Class
