' Runs a client's licence-registration check against a server and keeps the result stored locally.
' SendRegcheck opens a socket, sends a ClientStatusRequest and reads the reply inside SendBuff,
' and a complete reply flows into RegDateUpdater.UpdateRegistryCheck. That method moves a running
' registration date, reports the status to the parent, saves the encoded reply to the registry or
' a file, and re-validates what was saved. Failures set the parent's status and raise
' RegistrationException, sometimes after a separate ServiceException packet tells the server why.
' The constructor must run before Init, and ThreadFunctions is then called repeatedly to either
' resend the check or advance the running date.
Imports System.IO
Imports System.Net.Sockets
Imports TComSettings
Imports TComSettings.Sock
Imports CR.General
Imports CR.Bytes
Imports GPI.Dates
Imports PelroLia.Debugging
Imports TComm.AGarlaNo
Imports UpgraderApp
Imports UpgraderApp.Registration
Imports PelroLia.RegService

Namespace RegService

Public Class ClientRegistrationServiceFuncs
    ''' <summary>
    ''' Socket client specialised for one request and one reply. CommenceReadOnStartup is turned off
    ''' so that SendBuff performs the read itself straight after a send that expects a reply.
    ''' </summary>
    Private Class ClientCon

        Inherits Client.SocClient
        Private _parent As ClientRegistrationServiceFuncs
        Private LastRd As ServerReply.ReplyData
        Public Sub New(settings As IClientSettings, parent As ClientRegistrationServiceFuncs)
            MyBase.New(settings)
            _parent = parent
            Me.CommenceReadOnStartup = False
        End Sub

        Public Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc
            Return Nothing
        End Function

        ''' <summary>
        ''' TryCast yields Nothing when the settings are of another type, and ResetPeriodminutes
        ''' would then fail on UploadMinutes.
        ''' </summary>
        Public ReadOnly Property RegClientSttings As ClientUploadsettings.RegclientSettings
            Get
                Return TryCast(_settings, ClientUploadsettings.RegclientSettings)

            End Get
        End Property

        ''' <summary>
        ''' Makes one blocking read into a fresh buffer. A zero-byte read means the peer closed and
        ''' is reported through Handlefail, but the buffer is still returned. Any other exception
        ''' except RegistrationException is logged and gives Nothing, which stops the read loop in
        ''' TryReceiveData.
        ''' </summary>
        Private Function Tryreceive(soc As Socket) As BawithSoc
            Dim ba As BawithSoc
            ba = New BawithSoc(GetReceiveBufflen)
            ba.Soc = soc
            Try
                Dim iar As IAsyncResult = ba.Soc.BeginReceive(ba.Buff, 0, ba.Length, SocketFlags.None, Nothing, Nothing)
                ' WaitOne without a timeout blocks until the receive finishes.
                If iar.AsyncWaitHandle.WaitOne Then
                    If ba.EndReceive(iar) = 0 Then
                        Handlefail(ba, "TryReceiveData")
                        Return ba
                    End If
                    If Me.LogReadandWrite Then LogMe("received " & ba.GetCPlusPlusString)
                    Return ba
                Else
                    ba.Result = ResultType.TimedOut
                    Handlefail(ba, "TryReceiveData")
                    Return ba
                End If
            Catch ex As RegistrationException
                Throw ex
            Catch ex As Exception
                Logex("TryReceiveData", ex, ba)
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads up to four fragments and joins them into one ReplyData until IsComplete holds. A
        ''' reply that is still partial after four reads stays in LastRd, and the next call appends
        ''' to it. This always returns Nothing, and any RegistrationException from
        ''' UpdateRegistryCheck passes through to the caller.
        ''' </summary>
        Public Overrides Function TryReceiveData(soc As Socket) As BawithSoc
            For i = 0 To 3 ' should have picked up first packet on this set up if server is not busy
                Dim ba As BawithSoc = Tryreceive(soc)
                If ba Is Nothing Then
                    Exit For
                End If
                Dim rd As ServerReply.ReplyData
                If LastRd IsNot Nothing Then
                    rd = LastRd
                    rd.Append(ba, _parent._Sitename)
                Else
                    rd = New ServerReply.ReplyData(ba, _parent._Sitename)
                End If
                If rd.IsComplete Then
                    LastRd = Nothing
                    ' Only a complete reply reaches the registration logic. This call can throw,
                    ' which ends the whole send.
                    _parent._RegDateUpdater.UpdateRegistryCheck(rd)
                    Exit For
                Else
                    LastRd = rd
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The send waits at most TimeoutMS. When at least one byte went out and the packet wants a
        ''' reply, the result of TryReceiveData is returned, which is Nothing. Otherwise the packet
        ''' itself is returned.
        ''' </summary>
        Public Overrides Function SendBuff(ba As BawithSoc) As BawithSoc
            If Not SetSocketFromtp(ba) Then Return Nothing

            With ba
                Try
                    Dim SendResult As IAsyncResult = .Soc.BeginSend(.Buff, 0, .Length, SocketFlags.None, Nothing, Nothing)
                    If SendResult.AsyncWaitHandle.WaitOne(_settings.TimeoutMS, False) Then
                        .ReadWritelen = .Soc.EndSend(SendResult)
                        If .ReadWritelen > 0 Then
                            If Me.LogReadandWrite Then LogMe("sent " & ba.GetCPlusPlusString)
                            If Not Me.CommenceReadOnStartup AndAlso ba.awaitreply Then
                                Return TryReceiveData(.Soc)
                            End If
                        End If

                    Else
                        .Result = ResultType.TimedOut
                        Handlefail(ba, "SendBuff")
                    End If
                Catch ex As RegistrationException
                    Throw ex
                Catch ex As Exception
                    Me.Logex("SendBuff", ex, ba)
                End Try
            End With
            Return ba
        End Function

        ''' <summary>
        ''' Uses its own connect and close, so it can run while handling a failed check. The packet
        ''' does not wait for a reply, and nothing is sent if Connect fails.
        ''' </summary>
        Public Sub SendServiceExceptionOpenClose(regcurdate As Date, stat As RegStatus, Regserr As RegErrors)
            If Connect() Then
                Dim ba As New ClientServiceException(_parent._Sitename, _parent._parent.ApplicationGroup.ToString, regcurdate, stat, Regserr)
                ba.awaitreply = False
                SendBuff(ba)
                Close()
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Owns the running registration date and the saved copy of the last reply, and turns both into
    ''' a registration status for the parent.
    ''' </summary>
    Public Class RegDateUpdater
        Public Class DataStorer
            Private _grandparent As ClientRegistrationServiceFuncs
            Private _parent As RegDateUpdater
            Public Sub New(parent As RegDateUpdater, grandparent As ClientRegistrationServiceFuncs)
                _parent = parent
                _grandparent = grandparent
            End Sub


            ''' <summary>
            ''' Writes to the preferred store first and tries the other store only if that write
            ''' reports failure. Both stores hold the same bytes, built from the site name and the
            ''' current running date.
            ''' </summary>
            Friend Sub SavReplydata(rd As ServerReply.ReplyData)
                If SAVETOREGFIRST Then
                    If Not SaveReceiveDatatoreg(rd) Then SavetoFile(rd)
                Else
                    If Not SavetoFile(rd) Then SaveReceiveDatatoreg(rd)
                End If
            End Sub

            Private Function SaveReceiveDatatoreg(rd As ServerReply.ReplyData) As Boolean
                Try
                    _grandparent._registry.SaveLastReceivedData(rd.ApplicationGroup, rd.GetApplicationRegBa(_grandparent._Sitename, _parent._DateHandler.RegCurrentDate))
                    Return True
                Catch ex As Exception
                    Dim s As String = ex.GetType.Name
                    _grandparent.logexception("Error saving replydata to registry " & s, ex)
                End Try
                Return False
            End Function

            ''' <summary>
            ''' Reads the whole file. A missing file or a read error gives Nothing, which makes
            ''' GetSavedData fall back to the other store.
            ''' </summary>
            Private Function ReteiveFromFile() As Byte()
                Dim ret As Byte() = Nothing
                Try
                    Dim fil As String = New FileInfo(_grandparent._parent.ApplicationGroup.ToString & ".ngo").GetApplicationFile("PrirobexUpgrader")
                    If IO.File.Exists(fil) Then
                        Using fs As FileStream = New FileStream(fil, IO.FileMode.Open)
                            Using b As New BinaryReader(fs)
                                ret = b.ReadBytes(CInt(fs.Length))
                            End Using
                        End Using
                    Else
                        _grandparent.loginDebug(fil & " does not exist why not ? OMG")
                    End If
                Catch ex As Exception
                    _grandparent.logexception("Error  retrieving encrypted data from file ", ex)
                End Try
                Return ret
            End Function

            Private Function SavetoFile(rd As ServerReply.ReplyData) As Boolean
                Try
                    Dim fil As String = New FileInfo(_grandparent._parent.ApplicationGroup.ToString & ".ngo").GetApplicationFile("PrirobexUpgrader")

                    Using fs As FileStream = New FileStream(fil, IO.FileMode.OpenOrCreate)
                        Using b As New BinaryWriter(fs)
                            b.Write(rd.GetApplicationRegBa(_grandparent._Sitename, _parent._DateHandler.RegCurrentDate).Buff)
                        End Using
                    End Using
                    Return True
                Catch ex As Exception
                    _grandparent.logexception("Error saving replydata to file  ", ex)
                End Try
                Return False
            End Function

            ''' <summary>
            ''' Reads in the same order that SavReplydata writes, so the preferred store wins and
            ''' the other store is used only when the first gives Nothing. The registry's message is
            ''' logged only on the registry-first path.
            ''' </summary>
            Friend Function GetSavedData() As Byte()
                If SAVETOREGFIRST Then
                    Dim msg As String = ""
                    Dim ret = _grandparent._registry.GetLastReceived(_grandparent._parent.ApplicationGroup.ToString, msg)
                    If ret Is Nothing Then
                        _grandparent.loginDebug(msg)
                        ret = ReteiveFromFile()
                    End If
                    Return ret
                Else
                    Dim ret = ReteiveFromFile()
                    If ret Is Nothing Then
                        Dim msg As String = ""
                        ret = _grandparent._registry.GetLastReceived(_grandparent._parent.ApplicationGroup.ToString, msg)
                    End If
                    Return ret
                End If
            End Function
            ''' <summary>
            ''' Errors are logged and never thrown, so callers can go on even if the file stays.
            ''' </summary>
            Public Sub DeletFile()
                Try
                    Dim fil As String = New FileInfo(_grandparent._parent.ApplicationGroup.ToString & ".ngo").GetApplicationFile("PrirobexUpgrader")
                    If IO.File.Exists(fil) Then
                        IO.File.Delete(fil)
                        _grandparent.loginDebug("trydelete file " & fil & " Deleted")
                    Else
                        _grandparent.loginDebug("trydelete file " & fil & " not found")
                    End If

                Catch ex As Exception
                    _grandparent.logexception("trydelete file ", ex)
                End Try

            End Sub
            ''' <summary>
            ''' The file is deleted even if clearing the registry or setting NotFound threw, because
            ''' that exception is caught first.
            ''' </summary>
            Public Sub Deregister()
                Try
                    _grandparent._registry.ClearData(_grandparent._parent.ApplicationGroup.ToString)
                    _grandparent._parent.SetRegistrationStatus(RegStatus.NotFound, Nothing)
                Catch ex As Exception
                    _grandparent.logexception("trying to update registry to empty buffer ", ex)
                End Try
                DeletFile()
            End Sub
        End Class

        ''' <summary>
        ''' Tracks two times. _RegCurrentDate is the running date that statuses are judged against.
        ''' _LastReset is when the last check was due, and it paces how often a check is sent.
        ''' </summary>
        Private Class DateHandler
            Private _RegCurrentDate As Date = EMPTYDATE
            Private _LastReset As Date = EMPTYDATE
            Private _parent As RegDateUpdater

            Private Class ResetTimefinder

                ''' <summary>
                ''' Returns a start time in the past, so the first check falls due at a random point
                ''' within one period. For example, with 60 minutes Next gives 0 to 3539 seconds. A
                ''' draw of 600 sets the time to now minus 50 minutes, so a check is due about 10
                ''' minutes from now.
                ''' </summary>
                Public Shared Function GetRandomResetTime(ResetPeriodminutes As Integer) As Date
                    Dim ca As New Random
                    Dim RandomSeconds As Integer = ca.Next(ResetPeriodminutes * 59)
                    Dim currentdate As Date = Now
                    currentdate = currentdate.AddSeconds(RandomSeconds)
                    Return currentdate.AddMinutes(-ResetPeriodminutes)
                End Function

            End Class
            Public Sub New(parent As RegDateUpdater)
                _parent = parent
            End Sub

            ''' <summary>
            ''' Outside testing, each client starts with its own random offset. In test mode the
            ''' random time is only logged, and _LastReset is set to now, so the first check comes
            ''' 15 seconds later.
            ''' </summary>
            Friend Sub InitLastReset()
                If Not ISTESTING Then
                    _LastReset = ResetTimefinder.GetRandomResetTime(ResetPeriodminutes)
                    _parent._parent.loginDebug("first  reset time to be " & Standard.GetAusLongDate(_LastReset.AddMinutes(ResetPeriodminutes)))
                Else
                    Dim n = ResetTimefinder.GetRandomResetTime(ResetPeriodminutes)
                    _parent._parent.loginDebug("first reset time to be not really but notionally cause we are in test mode " & Standard.GetAusLongDate(n.AddMinutes(ResetPeriodminutes)))
                    _LastReset = Getdate()

                End If

            End Sub

            ''' <summary>
            ''' An injected IDateGetter replaces the system clock, so tests can drive every date
            ''' decision here.
            ''' </summary>
            Friend Function Getdate() As Date
                If _parent.Dategetter IsNot Nothing Then
                    Return _parent.Dategetter.GetDate
                Else
                    Return Now
                End If
            End Function

            Private ReadOnly Property ResetPeriodminutes As Integer
                Get
                    Return _parent._parent._con.RegClientSttings.UploadMinutes
                End Get
            End Property

            Friend ReadOnly Property RegCurrentDate As Date
                Get
                    Return _RegCurrentDate
                End Get
            End Property

            ''' <summary>
            ''' CurrentDate is always filled in, using the running date once it is set and the clock
            ''' otherwise. True is returned at most once per period, 15 seconds in test mode and
            ''' UploadMinutes otherwise, because _LastReset moves to now each time it fires.
            ''' </summary>
            Public Function ShouldSendCheck(ByRef CurrentDate As Date) As Boolean
                Dim t = Getdate()
                If _RegCurrentDate <> EMPTYDATE Then
                    CurrentDate = _RegCurrentDate
                Else
                    CurrentDate = t
                End If
                If ISTESTING Then
                    If _LastReset.AddSeconds(15) <= t Then
                        _LastReset = t
                        Return True
                    End If
                Else
                    If _LastReset.AddMinutes(ResetPeriodminutes) <= t Then
                        _LastReset = t
                        Return True
                    End If

                End If

                Return False
            End Function
            Public Sub CheckCurrentDateSetReg(Optional ByVal dt As Date = #1/1/1900#) ' set reg current date to the later of now or the packet sent
                ' For example, a clock time of 10:00 with a packet date of 10:05 gives 10:05, and
                ' a packet date of 09:50 gives 10:00. The earlier running date is replaced, not
                ' compared.
                Dim curdate As Date = Getdate()
                If dt <> EMPTYDATE Then
                    If curdate > dt Then
                        _RegCurrentDate = curdate
                    Else
                        _RegCurrentDate = dt
                    End If
                Else
                    _RegCurrentDate = curdate
                End If
            End Sub

            ''' <summary>
            ''' Fires when more than IncMinutes have passed since lastinc, and then moves lastinc to
            ''' now so it fires at most once per interval.
            ''' </summary>
            Private Function Shouldincrement(ByRef lastinc As Date) As Boolean
                If Getdate() > (lastinc.AddMinutes(_parent.IncMinutes)) Then
                    lastinc = Getdate()
                    Return True
                End If
                Return False
            End Function

            ''' <summary>
            ''' Moves the running date forward by at least IncMinutes, or jumps to the clock if the
            ''' clock is further ahead. With 1 minute and a running date of 10:00, a clock at 10:03
            ''' gives 10:03. A running date of 10:05 with a clock at 10:03 gives 10:06, so setting
            ''' the clock back does not rewind it.
            ''' </summary>
            Public Sub IncToCurrent(ByRef lastinc As Date)
                If Shouldincrement(lastinc) Then
                    Dim t As Date = Getdate()
                    If t > _RegCurrentDate.AddMinutes(_parent.IncMinutes) Then
                        _RegCurrentDate = t
                    Else
                        _RegCurrentDate = _RegCurrentDate.AddMinutes(_parent.IncMinutes)
                    End If
                End If

            End Sub

        End Class

        Private _DataStorer As DataStorer
        ''' <summary>
        ''' Built in the field initialiser with Me, before the constructor body runs. DateHandler
        ''' only keeps the reference, so this is harmless.
        ''' </summary>
        Private _DateHandler As New DateHandler(Me)
        Private _Dategetter As IDateGetter
        Friend ReadOnly Property DS As DataStorer
            Get
                Return _DataStorer
            End Get
        End Property
        Public Property Dategetter As IDateGetter
            Get
                Return _Dategetter
            End Get
            Set(ByVal value As IDateGetter)
                _Dategetter = value
            End Set
        End Property
        ''' <summary>
        ''' The step, in minutes, used both to pace and to advance the running date in IncToCurrent.
        ''' </summary>
        Public Property IncMinutes As Integer = 1

        Private _lastInc As Date = EMPTYDATE
        Private _parent As ClientRegistrationServiceFuncs

        Public Sub New(parent As ClientRegistrationServiceFuncs, Optional dategetter As IDateGetter = Nothing)
            _parent = parent
            Me.Dategetter = dategetter
            _DataStorer = New DataStorer(Me, parent)
        End Sub
        Private ReadOnly Property ResetPeriodminutes As Integer
            Get
                Return _parent._con.RegClientSttings.UploadMinutes
            End Get
        End Property
        Public Function ShouldSendCheck(ByRef CurrentDate As Date) As Boolean
            Return _DateHandler.ShouldSendCheck(CurrentDate)
        End Function

        ''' <summary>
        ''' Sets up the reset timer and then looks at any saved reply. With saved data, the running
        ''' date becomes the later of the clock and the saved date. A new check is sent only if the
        ''' saved reply is expired or carries an error, and its date is over an hour older than the
        ''' running date. For example, a saved date of 09:00 and a clock of 10:30 resend, while
        ''' 10:00 would not. With no saved data the check is sent at once, and an empty array does
        ''' nothing.
        ''' </summary>
        Public Sub Init()
            With _DateHandler
                .InitLastReset()
                Dim s As Byte() = _DataStorer.GetSavedData()
                If s IsNot Nothing Then
                    If s.Length > 0 Then
                        Dim ard As New ServerReply.ApplicationandRegdata
                        ard.Decryptencbytes(New ByteAppender(s), _parent._Sitename, 0)
                        .CheckCurrentDateSetReg(ard.RegCurrentDate)
                        If ard.GetRegStatus(.RegCurrentDate) = RegStatus.Expired OrElse ard.Regserr <> RegErrors.Success Then
                            If ard.RegCurrentDate.AddHours(1) < .RegCurrentDate Then
                                _parent.SendRegcheck(.RegCurrentDate)
                            End If
                        End If
                    End If
                Else
                    .CheckCurrentDateSetReg()
                    _parent.SendRegcheck(.RegCurrentDate)
                End If
            End With

        End Sub

        ''' <summary>
        ''' Takes the server's date as the running date, then judges the status against it. A server
        ''' error sets the status and throws before anything is saved. Revoked or Expired throw
        ''' inside HandleRegStatus, so only other statuses reach SavReplydata. Checkreg then
        ''' re-reads the stored copy and validates that copy as well.
        ''' </summary>
        Public Sub UpdateRegistryCheck(rd As ServerReply.ReplyData)
            With _DateHandler
                _parent.loginDebug("received ReplyData " & rd.ToString)
                _DateHandler.CheckCurrentDateSetReg(rd.ServerDate)
                If rd IsNot Nothing Then
                    Dim stat As RegStatus = rd.GetRegStatus(.RegCurrentDate)
                    Dim ba As ByteAppender = rd.GetApplicationRegBa(_parent._Sitename, .RegCurrentDate)
                    If rd.Regserr <> RegErrors.Success Then
                        _parent._parent.SetRegistrationStatus(stat, ba)
                        Throw RegistrationException.Buidexception("Checkreg", RegStatus.Failed, rd.Regserr)
                    End If
                    HandleRegStatus(stat, ba)
                    _DataStorer.SavReplydata(rd)
                End If
            End With

            Checkreg()
        End Sub

        ''' <summary>
        ''' Revoked and Expired go through HandleRegException, which always throws. Invalid and
        ''' Registered are passed to the parent. Unknown and any other status leave the parent's
        ''' status as it is.
        ''' </summary>
        Private Sub HandleRegStatus(stat As RegStatus, ba As ByteAppender)
            With _parent
                Select Case stat
                    Case RegStatus.Revoked
                        HandleRegException(stat, ba, RegErrors.Success)
                    Case RegStatus.Expired
                        HandleRegException(stat, ba, RegErrors.Success)
                    Case RegStatus.Invalid
                        ._parent.SetRegistrationStatus(RegStatus.Invalid, ba)
                    Case RegStatus.Registered
                        ._parent.SetRegistrationStatus(RegStatus.Registered, ba)
                    Case RegStatus.Unknown
                End Select
            End With

        End Sub

        Public Sub IncToCurrent()

            _DateHandler.IncToCurrent(_lastInc)

        End Sub

        ''' <summary>
        ''' Reports the failure to the server over a fresh connection, sets the parent's status, and
        ''' then throws. Because of the fallback just above, an exception always exists and this
        ''' method never returns normally.
        ''' </summary>
        Private Sub HandleRegException(stat As RegStatus, ba As ByteAppender, Regserr As RegErrors)
            With _parent
                Dim regexception As RegistrationException = RegistrationException.Buidexception("Checkreg", stat, Regserr)
                ' Buidexception has no subclass for some pairs (e.g. an unset error); the check still fails.
                If regexception Is Nothing Then regexception = New RegistrationException("Checkreg", stat, Regserr)
                .logexception("HandleRegException", regexception)
                _parent._con.SendServiceExceptionOpenClose(_DateHandler.RegCurrentDate, stat, Regserr)

                ._parent.SetRegistrationStatus(stat, ba)
                If regexception IsNot Nothing Then
                    Throw regexception
                End If
            End With

        End Sub
        ''' <summary>
        ''' Validates the stored reply against the running date. No stored data means NotFound and
        ''' an exception. A stored error code throws. A running date more than 30 days past the
        ''' stored server date throws TooLate, for example a server date on day 0 and a running date
        ''' on day 31.
        ''' </summary>
        Public Sub Checkreg()
            With _parent
                Dim s As Byte() = _DataStorer.GetSavedData()
                If s Is Nothing Then
                    ._parent.SetRegistrationStatus(RegStatus.NotFound, Nothing)
                    Throw New RegistrationException("Checkreg", RegStatus.NotFound)
                Else
                    Dim ard As New ServerReply.ApplicationandRegdata
                    Dim ency As New ByteAppender(s)
                    ard.Decryptencbytes(ency, _parent._Sitename, 0)
                    Dim stats As RegStatus = ard.GetRegStatus(_DateHandler.RegCurrentDate)
                    HandleRegStatus(stats, ency)
                    If ard.Regserr <> RegErrors.Success Then
                        HandleRegException(stats, ency, ard.Regserr)

                    ElseIf _DateHandler.RegCurrentDate > ard.ServerDate.AddDays(30) Then
                        HandleRegException(RegStatus.TooLate, ency, ard.Regserr)
                    End If
                End If
            End With

        End Sub
    End Class

    Private _RegDateUpdater As RegDateUpdater
    Private _con As ClientCon
    Private _registry As Reg
    Private _parent As Registration.IRegGrandparent
    Private _Sitename As String

    ''' <summary>
    ''' Picks which store is written and read first, the registry when True and the file when False.
    ''' </summary>
    Public Shared Property SAVETOREGFIRST As Boolean = True

    ''' <summary>
    ''' Advances the running date before validating, so the 30-day TooLate limit is checked against
    ''' time that keeps moving.
    ''' </summary>
    Public Sub Checkreg()
        _RegDateUpdater.IncToCurrent()
        _RegDateUpdater.Checkreg()
    End Sub

    Public Sub DeleteStorageFile()
        _RegDateUpdater.DS.DeletFile()
    End Sub
    ''' <summary>
    ''' Reads the connection settings from the deserialised upload settings and takes the registry
    ''' singleton. Init must still be called to load the saved state and perhaps send a first check.
    ''' </summary>
    Public Sub New(parent As Registration.IRegGrandparent, Optional dategetter As IDateGetter = Nothing)
        Dim upset As ClientUploadsettings = ClientUploadsettings.Deserialise
        _con = New ClientCon(upset.GetRegClientSettings, Me)
        _registry = Reg.Inst
        _RegDateUpdater = New RegDateUpdater(Me, dategetter)
        _parent = parent
        _Sitename = parent.GetSiteName
    End Sub
    Public Sub Init()
        _RegDateUpdater.Init()
    End Sub
    ''' <summary>
    ''' Uses the clock rather than the running date, so it works before Init has set that date.
    ''' </summary>
    Public Sub TryRegister()
        SendRegcheck(Now)
    End Sub

    Public Sub Deregister()
        _RegDateUpdater.DS.Deregister()
    End Sub
    ''' <summary>
    ''' Makes three connect attempts, sleeping 10 seconds after each failure. A successful send
    ''' handles the reply inside SendBuff and returns. If every attempt fails, about 30 seconds
    ''' later, the saved data is validated instead, which throws when nothing is stored or it is too
    ''' old.
    ''' </summary>
    Private Sub SendRegcheck(regcurdate As Date)
        For i = 0 To 2
            If _con.Connect() Then
                Dim ba As New ClientStatusRequest(_Sitename, _parent.ApplicationGroup.ToString, regcurdate)
                ba.awaitreply = True
                _con.SendBuff(ba)
                _con.Close()
                Return
            End If
            Threading.Thread.Sleep(10000)
        Next

        _RegDateUpdater.Checkreg()
    End Sub

    ''' <summary>
    ''' Meant to be called periodically. When a check is due, it is sent with the running date.
    ''' Otherwise the running date is only advanced.
    ''' </summary>
    Public Sub ThreadFunctions()
        Dim t As Date = EMPTYDATE
        If _RegDateUpdater.ShouldSendCheck(t) Then
            SendRegcheck(t)
            Return
        End If
        _RegDateUpdater.IncToCurrent()
    End Sub
    Public Sub loginDebug(msg As String)
        RegClientDebugger.This.DebugWrite(msg)
    End Sub

    Public Sub logexception(preamble As String, ex As Exception)
        RegClientDebugger.This.WriteEX(preamble, ex)

    End Sub

    ''' <summary>
    ''' Defaults to True, so checks follow the 15-second test schedule unless a caller sets this to
    ''' False.
    ''' </summary>
    Public Shared Property ISTESTING As Boolean = True
End Class

''' <summary>
''' Request packet: one request-type byte, then the text site|group|date with the date in
''' AusLongDate format, then ETX.
''' </summary>
Public Class ClientStatusRequest : Inherits BawithSoc
    Public Const ETX As Byte = 3
    ''' <summary>
    ''' Called from the base constructor, so an override runs before its subclass constructor. That
    ''' is fine here because it only returns a constant.
    ''' </summary>
    Protected Overridable Function GetRequestType() As RequestTypes
        Return RequestTypes.RegistrationStatus
    End Function

    Public Sub New(siteName As String, ApplicationGroup As String, dtreg As Date)
        Dim b As Byte = CByte(GetRequestType)
        MyBase.Append(b)
        MyBase.Append(siteName)
        MyBase.Append("|")
        MyBase.Append(ApplicationGroup)
        MyBase.Append("|")
        MyBase.Append(Format(dtreg, Standard.AusLongDate)) ' sending client date is unreliable
        MyBase.Append(ETX)
    End Sub

End Class

''' <summary>
''' Tells the server why the check failed: the ClientStatusRequest layout with type ServiceException,
''' and the status and error names after the running date.
''' </summary>
Public Class ClientServiceException : Inherits ClientStatusRequest
    ''' <summary>
    ''' Changes only the first byte of the packet that the base constructor builds.
    ''' </summary>
    Protected Overrides Function GetRequestType() As RequestTypes
        Return RequestTypes.ServiceException
    End Function

    Public Sub New(siteName As String, ApplicationGroup As String, dtreg As Date, stat As RegStatus, regserr As RegErrors)
        MyBase.New(siteName, ApplicationGroup, dtreg)
        ' Drops the ETX that the base constructor appended, so the two extra fields go before a
        ' fresh ETX.
        Cut(Length - 1)
        Append("|" & stat.ToString & "|" & regserr.ToString)
        Append(ETX)
    End Sub
End Class

''' <summary>
''' Parses a request packet on the receiving side. Fields missing from the text keep their defaults,
''' and anything after the date, such as a ServiceException's status and error, is ignored.
''' </summary>
Public Class DecodedClientRequest
    Public RequestType As RequestTypes
    Public SiteName As String = ""
    Public ApplicationGroup As String = ""
    Private _ClientDateOnRequest As String
    Public Sub New(ba As ByteAppender) '  Strings need to be at end of request
        RequestType = ba.Buff(0)
        Dim l As Integer
        ' Skips byte 0 and a trailing ETX if present. For example, a 10-byte packet ending in ETX
        ' gives the 8 characters at positions 1 to 8. Without an ETX, 9 characters are taken.
        If ba.Buff(ba.Length - 1) = ClientStatusRequest.ETX Then
            l = ba.Length - 2
        Else
            l = ba.Length - 1
        End If
        Dim tb As String() = ba.GetStringAt(1, l).Split("|"c)

        If tb.Length > 0 Then
            SiteName = tb(0)
        End If
        If tb.Length > 1 Then
            ApplicationGroup = tb(1)
        End If
        If tb.Length > 2 Then
            _ClientDateOnRequest = tb(2)
        End If

    End Sub
    ''' <summary>
    ''' Reads the date only in the exact AusLongDate format with the invariant culture. A missing or
    ''' unparseable value makes TryParseExact set ret to Date.MinValue.
    ''' </summary>
    Public ReadOnly Property ClientDateOnRequest As Date
        Get
            Dim ret As Date = EMPTYDATE
            Date.TryParseExact(_ClientDateOnRequest, Standard.AusLongDate, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, ret)
            Return ret
        End Get
    End Property
End Class

End Namespace
