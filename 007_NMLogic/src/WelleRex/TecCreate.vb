' Works out a registration result by reading the registration file, decoding its fields and key,
' and comparing its dates with the current date. TecCreate is a singleton that owns the file path,
' file reads and writes, and one lazily created result handler for each ResultTypes value. Every
' handler runs the same GetResult flow and differs only in its overridable hooks: where the buffer
' comes from, whether a check is due, how the file info is parsed, and what is written back
' afterwards. All handlers share the parent's TFCreator, the TDWrapper and a single TimeHandler,
' so check timing is shared state across handler kinds. The service handler also advances the
' dates stored in the file on each scheduled check after startup.
Imports CodeEx
Imports CodeEx.Strings
Imports CodeEx.STypes
Imports DAL.OBJ
Imports NMLogic.TecFile
Imports CR.Bytes
Imports System.IO
Imports CR.Numbers
Imports CR.Dates
Imports GPI.Dates.Standard
Imports NMApp
Imports CR.General

Namespace WelleRex
''' <summary>
''' Get the shared instance through Inst. Nested handlers call its private GetFileBuffer and
''' UpdateCreateFile through their _parent reference.
''' </summary>
Public Class TecCreate
#Region "ResultHandling"
    ''' <summary>
    ''' The alias members reuse the numeric values of the four base members. REGIST and
    ''' NewRegistrationkey both equal 1, so GetRegistrationResult's Select Case sends them to the
    ''' DisplayNonClient branch.
    ''' </summary>
    Public Enum ResultTypes
        DisplayNonClient = 1
        Client = 2
        Service = 3
        MainAppClient = 4
        ' The names the service, the main program, its registration form and DalnoRo ask by.
        FullService = Service
        REGIST = DisplayNonClient
        NewRegistrationkey = DisplayNonClient
        WEBREGIST = MainAppClient
        ClientRegistrationkey = MainAppClient
        ClientProgram = Client
    End Enum
    ''' <summary>
    ''' Holds the output of one GetResult call. When no check was due, only WasChecked = False and
    ''' Result are filled in; the other members keep their defaults.
    ''' </summary>
    Public Class ResultandBuff
        Public Property Sitename As String
        Public Property Result As RegistrationResult
        Public Buff() As Byte
        Public WasChecked As Boolean
        Public Property tsnew As New TimeHandler.Timestuff
        Public Property ResultValues As New RegkeyResult.resultValues
        Public ReadOnly Property ResultString As String
            Get
                Return Result.ToString.Replace("_", " ")
            End Get
        End Property
        Public Property RegistrationKey As String
        ''' <summary>
        ''' Returns the number from ResultValues.DaystoExpiry as text, based on tsnew, so it depends
        ''' on the parsed file dates being present.
        ''' </summary>
        Public ReadOnly Property DaysToExpiry As String
            Get
                If ResultValues.IsForever = True Then
                    Return "Never Expires"
                Else
                    Return ResultValues.DaystoExpiry(tsnew)
                End If
            End Get
        End Property
        Public ReadOnly Property DaysToExpirystr As String
            Get
                If ResultValues.IsForever = True Then
                    Return "Never Expires"
                Else
                    Return ResultValues.DaystoExpiry(tsnew) & " days to exipry"
                End If
            End Get
        End Property
        ''' <summary>
        ''' A Timestuff that was never parsed from a file keeps its default dtCurrent, so this
        ''' reports "Date Error" rather than formatting an expiry date.
        ''' </summary>
        Public ReadOnly Property ExpiryDateStr As String
            Get
                If ResultValues.IsForever = True Then Return "Never expires"
                If tsnew.dtCurrent = EMPTYDATE Then Return "Date Error"
                Return GetAusLongDate(ResultValues.ExpiryDate)
            End Get
        End Property
        Public Property SError As String
        ''' <summary>
        ''' True only when no error text was recorded. Result can still be any value, for example
        ''' Expired, while IsOk is true.
        ''' </summary>
        Public ReadOnly Property IsOk As Boolean
            Get
                Return SError = ""
            End Get
        End Property
        ''' <summary>
        ''' Builds one line of diagnostics. It mixes the file's stored current date with the machine
        ''' clock so the two can be compared.
        ''' </summary>
        Public ReadOnly Property DebugInfo As String
            Get
                Dim sret As String = ResultString
                sret &= " " & SError
                If tsnew IsNot Nothing Then
                    sret &= " days to expiry " & DaysToExpiry
                End If
                If ResultValues IsNot Nothing Then
                    sret &= " start date " & ResultValues.DatStartStr
                End If
                If tsnew IsNot Nothing Then
                    sret &= " current file date " & tsnew.CurrentDateStr
                    sret &= " current date is " & GetAusLongDate(Now)
                End If
                Return sret
            End Get
        End Property
        Public Property ResultChanged As Boolean = False
    End Class
    ''' <summary>
    ''' Base handler used for the DisplayNonClient type. It reads the buffer straight from the
    ''' registration file, never moves the file's dates forward, and rewrites the file only when a
    ''' registration key was supplied.
    ''' </summary>
    Public Class ResultforSelbenorNonClient
        Protected _TimeHandler As TimeHandler
        Protected _TFCreator As TFCreator
        Protected _ph As TDWrapper
        Protected _parent As TecCreate
        Protected _isStartup As Boolean
        Protected _Regkey As String = ""
        ''' <summary>
        ''' The last known result is kept between calls so GetResult can flag ResultChanged and the
        ''' subclasses can decide when to check again. It is seeded from the database when the
        ''' handler is constructed.
        ''' </summary>
        Protected _LastRegresult As RegistrationResult = Nothing
        Public Sub New(parent As TecCreate, isstartup As Boolean)
            _isStartup = isstartup
            _TimeHandler = parent._TimeHandler
            _TFCreator = parent._TFCreator
            _ph = parent._ph
            _parent = parent
            _LastRegresult = SiteInfo.DB.GetLatestRegistrationresult
        End Sub
        Public Property IsStartup As Boolean
            Get
                Return _isStartup
            End Get
            Set(value As Boolean)
                _isStartup = value
            End Set
        End Property

        Public Property Regkey As String
            Get
                Return _Regkey
            End Get
            Set(value As String)
                _Regkey = Value
            End Set
        End Property
        ''' <summary>
        ''' Hook for where the raw buffer comes from. The base class and the service read it from
        ''' the file; the client handlers use the copy held in SiteInformation.
        ''' </summary>
        Protected Overridable Function GetBuff(ByRef serr As String, si As SiteInformation) As Byte()
            Return _parent.GetFileBuffer(serr)
        End Function
        ''' <summary>
        ''' When true, GetTimestuff advances the file's current date before the result is computed.
        ''' Only the service turns this on, and only after startup.
        ''' </summary>
        Protected Overridable ReadOnly Property IncFileTimebuff As Boolean
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Gate that decides whether GetResult does a full check or just returns _LastRegresult.
        ''' The base class always checks.
        ''' </summary>
        Protected Overridable Function ShouldUpdateResult(dtnow As Date) As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Called only when the buffer could not be obtained and the result has just changed to
        ''' CannotInitialise. It stores a Nothing buffer with that result in the site information.
        ''' </summary>
        Protected Overridable Sub UpdateSiteinfoBuffonFilenotfound(rb As ResultandBuff)
            Dim si As New SiteInformation
            si.Init()
            si.SetSitenfoBuff(Nothing, rb.SError, True, rb.Result)
            si.SaveSiteRegBuff(True)
        End Sub
        ''' <summary>
        ''' Flow: take the date, gate on ShouldUpdateResult, get the buffer, optionally patch a new
        ''' key into it, parse it, derive the time info and result, track whether the result
        ''' changed, then hand off to OnTecfileInfoFound. A missing buffer returns early with
        ''' CannotInitialise, and OnTecfileInfoFound is not called in that case.
        ''' </summary>
        Public Function GetResult(dategetter As IDateGetter) As ResultandBuff
            Dim ret As New ResultandBuff
            Dim dtnow As Date
            Dim enc As New NMEncryter

            ' The injectable IDateGetter lets callers evaluate expiry against a date other than
            ' the clock. With no getter, the local current time is used.
            If dategetter Is Nothing Then
                dtnow = Now
            Else
                dtnow = dategetter.GetDate()
            End If
            ' On a startup call the cached result is reloaded from the database, so ResultChanged
            ' is measured against what was last stored rather than against this object's memory.
            If _isStartup = True Then
                _LastRegresult = SiteInfo.DB.GetLatestRegistrationresult()
            End If
            If ShouldUpdateResult(dtnow) = True Then
                ret.WasChecked = True

                Dim si As New SiteInformation
                si.Init()
                ret.Sitename = si.SiteName
                ret.Buff = GetBuff(ret.SError, si)
                ' The site information is rewritten only on the transition into CannotInitialise.
                ' Repeated missing-file checks therefore do not keep saving the same state.
                If ret.Buff Is Nothing Then
                    If ret.SError = "" Then
                        ret.SError = "No buffer returned"
                    End If
                    ret.Result = RegistrationResult.CannotInitialise
                    If _LastRegresult <> ret.Result Then
                        ret.ResultChanged = True
                        UpdateSiteinfoBuffonFilenotfound(ret)
                    End If
                    _LastRegresult = ret.Result
                    Return ret
                End If
                ' The new key is written into the in-memory buffer before parsing. As a result,
                ' the parsed RegistrationKey and the expiry values reflect the new key, and
                ' OnTecfileInfoFound can persist that same buffer.
                If _Regkey <> "" Then
                    SetRegKeyInBuffer(_Regkey, si.SiteName, ret.Buff, ret.SError)
                End If


                Dim tki As TecFileBuffInfo
                tki = GettecfileInfo(ret, si)
                If tki.ErrorString = "" Then
                    ret.tsnew = GetTimestuff(tki, dtnow)
                    If ret.tsnew.ErrorString <> "" Then ret.SError = ret.tsnew.ErrorString
                    ret.ResultValues = tki.regkeyresult.Values
                    ret.RegistrationKey = tki.RegistrationKey
                    ' The result comes from the decoded key values, the possibly advanced file
                    ' dates, the warning-day count from the key info, and dtnow.
                    ret.Result = ret.ResultValues.GetRegResult(ret.tsnew, tki.RKI.RegWarningDays, dtnow)
                Else
                    tki = GettecfileInfo(ret, si)
                    ret.SError = tki.ErrorString
                    ret.Result = RegistrationResult.CannotInitialise
                End If
                ' Compared with the previous result so that callers and OnTecfileInfoFound only
                ' persist or react when the state actually moves. For example, going from
                ' Registered to Expired sets ResultChanged to true.
                ret.ResultChanged = (ret.Result <> _LastRegresult)
                If ret.ResultChanged Then
                    _LastRegresult = ret.Result
                End If
                ' The hook also runs when parsing failed. In that case the result is
                ' CannotInitialise, which the service override uses to skip writing dates into the
                ' file.
                OnTecfileInfoFound(tki, ret, dtnow, enc)
            Else
                ' No check was due, so the caller gets the cached result. Buff, tsnew and
                ' ResultValues stay at their defaults.
                ret.WasChecked = False
                ret.Result = _LastRegresult
            End If
            Return ret
        End Function
        ''' <summary>
        ''' Writes the buffer back to the file and site information only when a key was injected
        ''' this call. The file path is read fresh from the registry.
        ''' </summary>
        Protected Overridable Sub OnTecfileInfoFound(tki As TecFileBuffInfo, rb As ResultandBuff, dtnow As Date, enc As NMEncryter)
            If _Regkey <> "" Then
                _parent.UpdateCreateFile(rb.Buff, rb.SError, GetTecFilePath)
                tki.RKI.SI.SetSitenfoBuff(rb.Buff, rb.SError, rb.ResultChanged, rb.Result)
                tki.RKI.SI.SaveSiteRegBuff(rb.ResultChanged)
            End If
        End Sub
        ''' <summary>
        ''' Full parse: the buffer is decoded, the computer info is compared, and the key is
        ''' decrypted with the computer model. Clients override this with a limited parse.
        ''' </summary>
        Protected Overridable Function GettecfileInfo(rb As ResultandBuff, si As SiteInformation) As TecFileBuffInfo
            Dim tki As TecFileBuffInfo = _TFCreator.GetTecfileinfo(rb.Buff, rb.SError)
            Return tki
        End Function
        ''' <summary>
        ''' When IncFileTimebuff is on, the strings are refreshed from the advanced dates. This is
        ''' what lets UpdateBuff later write the new current date and second count into the buffer.
        ''' </summary>
        Protected Overridable Function GetTimestuff(tki As TecFileBuffInfo, dtnow As Date) As TimeHandler.Timestuff
            Dim tsnew As New TimeHandler.Timestuff(tki)
            If IncFileTimebuff = True Then
                Dim ts2 As TimeHandler.Timestuff = tsnew.CreateIncrementedTimestuff(dtnow, _TimeHandler)
                ts2.setstrings()
                Return ts2
            Else
                Return tsnew
            End If
        End Function

        ''' <summary>
        ''' Encrypts the key with the site name and overwrites the buffer at fixed byte offset 1024.
        ''' The buffer is changed in place, so the caller's ret.Buff holds the change. If encryption
        ''' reports an error, the buffer is left untouched.
        ''' </summary>
        Private Shared Sub SetRegKeyInBuffer(regkey As String, sitename As String, bufffile() As Byte, ByRef serr As String)
            Dim ba As New ByteAppender(bufffile)
            Dim enc As New NMEncryter

            Dim nKeypos As Integer = 1024
            Dim arrKey() As Byte = CodeEx.Encryption.MarCrypt.EncryptAsByte(regkey, sitename, serr)
            If serr = "" Then
                ba.SetBuffat(arrKey, nKeypos, arrKey.Length)
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Client handler: it parses the buffer held in site information instead of the file, and it is
    ''' throttled by the shared TimeHandler except on startup calls.
    ''' </summary>
    Public Class ResultForClient
        Inherits ResultforSelbenorNonClient

        Public Sub New(parent As TecCreate, isstartup As Boolean)
            MyBase.New(parent, isstartup)
        End Sub
        ''' <summary>
        ''' Uses the TimeHandler shared with the service handler. Any due check seen by either
        ''' handler resets the same hourly timer.
        ''' </summary>
        Protected Overrides Function ShouldUpdateResult(dtnow As Date) As Boolean
            If _isStartup = True Then Return True
            Return _TimeHandler.ShouldUpdate(dtnow, _LastRegresult)
        End Function
        Protected Overrides Function GettecfileInfo(rb As ResultandBuff, si As SiteInformation) As TecFileBuffInfo
            Dim tki As TecFileBuffInfo = _TFCreator.GetTecfileInforClient(rb.Buff, rb.SError, si)
            Return tki
        End Function
        ''' <summary>
        ''' Reads the buffer saved in site information, which the service or registration code
        ''' wrote. The client never opens the file itself.
        ''' </summary>
        Protected Overrides Function GetBuff(ByRef serr As String, si As SiteInformation) As Byte()
            Return si.Buff
        End Function
        Protected Overrides ReadOnly Property IncFileTimebuff As Boolean
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' With no override behaviour here, a missing buffer only returns CannotInitialise and
        ''' nothing is persisted.
        ''' </summary>
        Protected Overrides Sub UpdateSiteinfoBuffonFilenotfound(rb As ResultandBuff)
            'for the client nothing happens siteinfo.buff is defined and not changed
        End Sub

    End Class
    ''' <summary>
    ''' Same as the client handler but with no throttling, so every call does a full check against
    ''' the stored buffer.
    ''' </summary>
    Public Class MainAppClient
        Inherits ResultForClient

        Public Sub New(parent As TecCreate, bisstartup As Boolean)
            MyBase.New(parent, bisstartup)
        End Sub
        Protected Overrides Function ShouldUpdateResult(dtnow As Date) As Boolean
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Service handler: it reads the file, is throttled like the client, and on checks after
    ''' startup moves the file's current date forward and rewrites the file.
    ''' </summary>
    Public Class ResultForService
        Inherits ResultforSelbenorNonClient
        Public Sub New(parent As TecCreate, bisstartup As Boolean)
            MyBase.New(parent, bisstartup)
        End Sub
        Protected Overrides Function ShouldUpdateResult(dtnow As Date) As Boolean
            If _isStartup = True Then Return True
            Return _TimeHandler.ShouldUpdate(dtnow, _LastRegresult)
        End Function
        Protected Overrides Function GetBuff(ByRef serr As String, si As SiteInformation) As Byte()
            Return _parent.GetFileBuffer(serr)
        End Function
        ''' <summary>
        ''' A startup check leaves the stored dates as they are. Later scheduled checks advance them
        ''' through CreateIncrementedTimestuff.
        ''' </summary>
        Protected Overrides ReadOnly Property IncFileTimebuff As Boolean
            Get
                Return Not _isStartup
            End Get
        End Property
        ''' <summary>
        ''' Dates are written into the buffer and file only for a usable result with no error. The
        ''' site information buffer and result are saved on every service check, with ResultChanged
        ''' passed through to the save.
        ''' </summary>
        Protected Overrides Sub OnTecfileInfoFound(tki As TecFileBuffInfo, rb As ResultandBuff, dtnow As Date, enc As NMEncryter)
            If rb.Result <> RegistrationResult.CannotInitialise And rb.SError = "" Then
                If IncFileTimebuff() = True Then
                    rb.tsnew.UpdateBuff(rb.SError, tki.RKI.SiteName, rb.Buff, enc)
                    _parent.UpdateCreateFile(rb.Buff, rb.SError, GetTecFilePath)
                End If


            End If
            ' The buffer saved here already contains any updated date fields, so clients that read
            ' si.Buff see the advanced date.
            tki.RKI.SI.SetSitenfoBuff(rb.Buff, rb.SError, rb.ResultChanged, rb.Result)
            tki.RKI.SI.SaveSiteRegBuff(rb.ResultChanged)
        End Sub

    End Class
    ''' <summary>
    ''' Turns a raw buffer into a TecFileBuffInfo. Errors travel through the ByRef serr and are
    ''' copied into the info with SetError.
    ''' </summary>
    Public Class TFCreator
        Private _parent As TecCreate
        Public Sub New(parent As TecCreate)
            _parent = parent
        End Sub

        ''' <summary>
        ''' Each stage stops on the first error: decode the buffer, compare it with the computer
        ''' info, then decrypt the key. The returned info always carries the error text. If no key
        ''' info is supplied, a freshly initialised RegkeyInfo is used.
        ''' </summary>
        Public Function GetTecfileinfo(buff() As Byte, ByRef serr As String, Optional rki As RegkeyInfo = Nothing) As TecFileBuffInfo
            Dim tki As New TecFileBuffInfo
            If rki Is Nothing Then
                tki.RKI = New RegkeyInfo
                tki.RKI.Init()
            Else
                tki.RKI = rki
            End If
            tki.InitFromFileBuff(_parent._ph, buff, tki.RKI.SiteName, serr)
            tki.SetError(serr)
            If serr <> "" Then Return tki
            tki.CompareInfo(tki.RKI.SiteName, tki.RKI.CI, serr)
            tki.SetError(serr)
            If serr <> "" Then Return tki
            Dim enc As New NMEncryter
            ' The decrypted key values are tied to the site name and the computer model from the
            ' key info.
            tki.regkeyresult = enc.rkeNew.DecryptkeyOnly(tki.RegistrationKey, tki.RKI.SiteName, serr, tki.RKI.computModel)
            tki.SetError(serr)
            Return tki
        End Function
        ''' <summary>
        ''' Lighter parse for clients. Site details come from the given SiteInformation, there is no
        ''' computer-info comparison, and the key is decrypted with an empty model. Errors from the
        ''' limited init are only recorded after decryption, since serr is passed on.
        ''' </summary>
        Public Function GetTecfileInforClient(buff() As Byte, ByRef serr As String, si As SiteInformation) As Object
            Dim tki As New TecFileBuffInfo
            tki.RKI = New RegkeyInfo
            tki.RKI.setsite(si)
            tki.LimitedInitFromFileBuff(_parent._ph, buff, tki.RKI.SiteName, serr)
            Dim enc As New NMEncryter
            tki.regkeyresult = enc.rkeNew.DecryptkeyOnly(tki.RegistrationKey, tki.RKI.SiteName, serr, "")
            tki.SetError(serr)
            Return tki
        End Function
    End Class
    Public Class TimeHandler
#Region "Timestuff"
        ''' <summary>
        ''' Limits database lookups to at most one every 30 seconds. Between lookups it reports no
        ''' change.
        ''' </summary>
        Public Class RegResultChangeChecker
            Private _lastcheck As Date = EMPTYDATE
            Public Function CheckLastRegChangeDate(dtnow As Date, lastregRegsult As NMApp.RegistrationResult) As Boolean
                If _lastcheck = EMPTYDATE Then
                    _lastcheck = dtnow
                Else
                    ' Example: with a last check at 10:00:00, a call at 10:00:20 returns False at
                    ' once, and a call at 10:00:31 queries the database and resets the timer.
                    If dtnow < _lastcheck.Add(New System.TimeSpan(0, 0, 30)) Then
                        Return False
                    Else
                        _lastcheck = dtnow
                    End If
                End If
                ' Reports a change when the latest stored result differs from the caller's cached
                ' one, for example after another process saved a new result.
                Dim regstartup As RegistrationResult = SiteInfo.DB.GetLatestRegistrationresult
                If regstartup <> lastregRegsult Then Return True
                Return False
            End Function
        End Class
        ''' <summary>
        ''' Holds the file's creation date, current date and second count, both as parsed values and
        ''' as the strings stored in the buffer.
        ''' </summary>
        Public Class Timestuff
            Public dtcr As Date
            Private _dtCurrent As Date
            Public SecondCount As Long
            Public CreationDatestr As String
            Public SecondCountstr As String
            Public CurrentDateStr As String
            Public ErrorString As String
            Public PreviousDateStr As String = ""
            ''' <summary>
            ''' Parses the date the increment replaced. Check isvalid before using the returned
            ''' date, because PreviousDateStr is empty unless this object came from
            ''' CreateIncrementedTimestuff.
            ''' </summary>
            Public Function PreviousFiledate(ByRef isvalid As Boolean) As Date
                Dim ret As Date = EMPTYDATE
                isvalid = Date.TryParseExact(PreviousDateStr, AusLongDate,
                                              System.Globalization.CultureInfo.InvariantCulture,
                                              System.Globalization.DateTimeStyles.None, ret)
                Return ret
            End Function
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Copies the three date strings from the decoded file and parses them at once.
            ''' Problems end up in ErrorString.
            ''' </summary>
            Public Sub New(tki As TecFileBuffInfo)
                CurrentDateStr = tki.CurrentDateStr
                CreationDatestr = tki.CreationDatestr
                SecondCountstr = tki.SecondCount
                getdates()
            End Sub
            Public Property dtCurrent As Date
                Get
                    Return _dtCurrent
                End Get
                Set(value As Date)
                    _dtCurrent = value
                End Set
            End Property
            ''' <summary>
            ''' Adds the real elapsed seconds since dtCurrent when time has moved forward, and the
            ''' fixed updateseconds otherwise. Example: dtCurrent 10:00 and dtnow 10:05 add 300;
            ''' dtnow 09:50 adds updateseconds.
            ''' </summary>
            Friend Sub UpdateSecondCount(dtnow As Date, updateseconds As Integer)
                Dim ts As TimeSpan = dtnow - dtCurrent

                If ts.TotalMinutes > 0 Then
                    SecondCount += ts.TotalSeconds
                Else
                    SecondCount += updateseconds
                End If

            End Sub
            ''' <summary>
            ''' Each failed parse overwrites ErrorString, so only the last failure is reported. A
            ''' non-numeric count returns early and leaves SecondCount unchanged.
            ''' </summary>
            Public Sub getdates()
                If Date.TryParseExact(CreationDatestr, AusLongDate,
                                              System.Globalization.CultureInfo.InvariantCulture,
                                              System.Globalization.DateTimeStyles.None, dtcr) = False Then
                    ErrorString = "Invalid Creation date"
                End If
                If Date.TryParseExact(CurrentDateStr, AusLongDate,
                                              System.Globalization.CultureInfo.InvariantCulture,
                                              System.Globalization.DateTimeStyles.None, dtCurrent) = False Then
                    ErrorString = "Invalid Update date"
                End If
                If Not IsNumeric(SecondCountstr) Then
                    ErrorString = "Second Count not numeric"
                    Return
                End If
                SecondCount = CLng(SecondCountstr)
            End Sub
            ''' <summary>
            ''' Must run after the numeric fields change and before UpdateBuff, because the buffer
            ''' is written from these strings.
            ''' </summary>
            Friend Sub setstrings()
                SecondCountstr = SecondCount
                CurrentDateStr = GetAusLongDate(dtCurrent)
            End Sub
            ''' <summary>
            ''' Builds the next file time state. If at least one update span has passed, it jumps to
            ''' dtnow. If the TimeHandler has never recorded an update, it takes the later of the
            ''' stored date and dtnow. Otherwise it advances by one span. Example with a 1 hour
            ''' span: stored 09:00 and now 09:40 give 10:00 once _lastUpdate is set.
            ''' </summary>
            Function CreateIncrementedTimestuff(dtnow As Date, th As TimeHandler) As Timestuff
                Dim tsnew As New Timestuff
                tsnew.PreviousDateStr = CurrentDateStr
                tsnew.dtcr = dtcr
                If dtnow >= dtCurrent.Add(th._TimSpanUpdate) Then
                    tsnew.dtCurrent = dtnow
                ElseIf (th._lastUpdate = EMPTYDATE) Then
                    If dtCurrent < dtnow Then
                        tsnew.dtCurrent = dtnow
                    Else
                        tsnew.dtCurrent = dtCurrent
                    End If
                Else
                    tsnew.dtCurrent = dtCurrent.Add(th._TimSpanUpdate)
                End If
                tsnew.SecondCount = SecondCount + (dtCurrent - dtCurrent).TotalSeconds

                Return tsnew
            End Function

            ''' <summary>
            ''' Re-encrypts the current date and second count with the site name and writes each
            ''' into its 256-byte field slot of the given buffer in place.
            ''' </summary>
            Public Sub UpdateBuff(ByRef serr As String, sitename As String, buff() As Byte, enc As NMEncryter)
                Dim bh As New Buffhandler(sitename, buff)
                bh.UpdateBuff(serr, enc, Me)
            End Sub
            Private Class Buffhandler
                Private _sitename As String
                Private _buff() As Byte
                Public Sub New(sitename As String, buff() As Byte)
                    _sitename = sitename
                    _buff = buff
                End Sub
                Public Sub UpdateBuff(ByRef serr As String, enc As NMEncryter, tstfile As Timestuff)
                    SetBuffAt(serr, FieldData.CurrentDateStr, _buff, enc, tstfile.CurrentDateStr)
                    SetBuffAt(serr, FieldData.SecondCount, _buff, enc, tstfile.SecondCountstr)
                End Sub

                ''' <summary>
                ''' The slot offset is the enum value times VALBufferSIZE; for example, a field
                ''' whose value is 3 starts at byte 768. An empty site name or a Nothing encryption
                ''' result sets serr and writes nothing.
                ''' </summary>
                Private Sub SetBuffAt(ByRef serr As String, fd As FieldData, buff() As Byte, enc As NMEncryter, str As String)
                    If _sitename = "" Then
                        serr = "copying to buffer at " & fd.ToString & " site info was null"
                    Else
                        Dim arrdate() As Byte = CodeEx.Encryption.MarCrypt.EncryptAsByte(str, _sitename, serr)
                        If arrdate Is Nothing Then
                            serr = "copying to buffer at " & fd.ToString & " buff was null"
                        Else
                            Dim bc As New BuffCopy(buff)
                            bc.SetBuffAt(fd * VALBufferSIZE, arrdate, serr)
                        End If
                    End If
                End Sub

            End Class
        End Class
#End Region
        ''' <summary>
        ''' Ten minutes, for use as the fallback increment in UpdateSecondCount.
        ''' </summary>
        Public Const UPDATE_SECONDS As Integer = 600 '10 Minutes/ 600 seconds
        ''' <summary>
        ''' Time of the last due check. It stays empty until the first check is allowed by
        ''' CheckFirstDate.
        ''' </summary>
        Private _lastUpdate As Date = EMPTYDATE
        ''' <summary>
        ''' Minimum gap of one hour between scheduled checks. It is also the step used when
        ''' advancing the file date.
        ''' </summary>
        Private _TimSpanUpdate As New TimeSpan(1, 0, 0)
        Private _firsttCheck As Date = EMPTYDATE
        Private _parent As TecCreate
        Private _RegResultChangeChecker As New RegResultChangeChecker
        Public Sub New(parent As TecCreate)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Allows the very first scheduled check only at minute 0, or once a later call falls in a
        ''' different hour of day from the first call. Example: a first call at 10:17 returns False,
        ''' a call at 10:45 returns False, and a call at 11:02 returns True.
        ''' </summary>
        Private Function CheckFirstDate(dtnow As Date) As Boolean
            Dim ret As Boolean = False
            If _firsttCheck = EMPTYDATE Then
                '5.5.1 check at the beginning of an hour
                If dtnow.Minute = 0 Then ret = True
                _firsttCheck = dtnow
            Else
                If dtnow.Hour <> _firsttCheck.Hour Then ret = True
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Returns True when a scheduled check is due or the stored result changed. Reading it
        ''' changes state: _lastUpdate moves on every True from the timer, and a clock that went
        ''' backwards resets _lastUpdate without triggering a check.
        ''' </summary>
        Default ReadOnly Property ShouldUpdate(dtnow As Date, lastregRegsult As NMApp.RegistrationResult) As Boolean
            Get
                If _lastUpdate = EMPTYDATE Then
                    If CheckFirstDate(dtnow) Then
                        _lastUpdate = dtnow
                        Return True
                    End If
                ElseIf dtnow > _lastUpdate.Add(_TimSpanUpdate) Then
                    _lastUpdate = dtnow
                    Return True
                ElseIf dtnow < _lastUpdate Then
                    _lastUpdate = dtnow
                End If
                ' Even when no hourly check is due, a result change stored by another process
                ' forces a check, at most once every 30 seconds.
                If _RegResultChangeChecker.CheckLastRegChangeDate(dtnow, lastregRegsult) = True Then Return True
                Return False

            End Get
        End Property
        ReadOnly Property TimSpanUpdate As TimeSpan
            Get
                Return _TimSpanUpdate
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Width in bytes of each field slot in the file buffer. The whole buffer is the number of
    ''' FieldData values times this width.
    ''' </summary>
    Public Const VALBufferSIZE As Integer = 256

    ''' <summary>
    ''' One handler per type, created on first use and kept so their cached results and startup
    ''' flags carry over between calls.
    ''' </summary>
    Private _ResultforDisplayNonClient As ResultforSelbenorNonClient
    Private _ResultForClient As ResultForClient
    Private _MainAppClient As MainAppClient
    Private _ResultForService As ResultForService
    Private _TFCreator As New TFCreator(Me)
    ''' <summary>
    ''' Lazily creates the single instance on first access.
    ''' </summary>
    Public Shared ReadOnly Property Inst As TecCreate
        Get
            If _inst Is Nothing Then
                _inst = New TecCreate
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Reuses the handler for the requested type and refreshes its startup flag and key on every
    ''' call. Passing no key sets it back to empty, so a key supplied earlier is not written again.
    ''' </summary>
    Public Function GetRegistrationResult(dategetter As IDateGetter, rt As ResultTypes, bisstartup As Boolean, Optional regkey As String = "") As ResultandBuff
        Dim rz As ResultforSelbenorNonClient = Nothing
        Select Case rt
            Case ResultTypes.Client
                If _ResultForClient Is Nothing Then
                    _ResultForClient = New ResultForClient(Me, bisstartup)
                Else
                    _ResultForClient.IsStartup = bisstartup
                End If
                rz = _ResultForClient
            Case ResultTypes.DisplayNonClient
                If _ResultforDisplayNonClient Is Nothing Then
                    _ResultforDisplayNonClient = New ResultforSelbenorNonClient(Me, bisstartup)
                Else
                    _ResultforDisplayNonClient.IsStartup = bisstartup
                End If
                rz = _ResultforDisplayNonClient
            Case ResultTypes.Service
                If _ResultForService Is Nothing Then
                    _ResultForService = New ResultForService(Me, bisstartup)
                Else
                    _ResultForService.IsStartup = bisstartup
                End If
                rz = _ResultForService
            Case ResultTypes.MainAppClient
                If _MainAppClient Is Nothing Then
                    _MainAppClient = New MainAppClient(Me, bisstartup)
                Else
                    _MainAppClient.IsStartup = bisstartup
                End If
                rz = _MainAppClient
        End Select
        ' An enum value outside the four base values selects no handler and gives Nothing instead
        ' of a result.
        If rz Is Nothing Then Return Nothing
        rz.Regkey = regkey
        Return rz.GetResult(dategetter)
    End Function


    ''' <summary>
    ''' Encrypts the key built from the computer, site and basic info, builds a new buffer, writes
    ''' it to spath, and saves the buffer in site information as Registered. On failure it returns
    ''' the partly filled info carrying the error. It does not change the registry path that later
    ''' reads use.
    ''' </summary>
    Public Function CreateFile(ci As ComputerInfo, si As SiteInformation, bi As BasicInfo, ByRef serr As String, spath as string) As TecFileBuffInfo

        Dim rki As New RegkeyInfo

        rki.Init(ci, si, bi)
        ' Site names longer than 80 characters are rejected before any key is built or file
        ' written.
        If si.SiteName.Length > 80 Then
            serr = "SiteName must be less than 80 characters"
            Return Nothing
        End If

        Dim enc As New NMEncryter
        Dim encKey As String = enc.rkeNew.GetEncryptedRegkey(rki, serr)

        Dim tki As New TecFileBuffInfo(rki, encKey)
        ' tki is constructed before this check so the caller still gets an object carrying the
        ' key-encryption error.
        If serr <> "" Then Return tki
        Dim bAppender As ByteAppender = tki.CreateByteBuilder(_ph, serr)
        tki.SetError(serr)
        If serr <> "" Then Return tki

        UpdateCreateFile(bAppender.Buff, serr, spath)
        tki.SetError(serr)
        If serr <> "" Then Return tki
        ' The site information is updated only after the file write succeeded, so a failed write
        ' leaves the stored buffer unchanged.
        si.SetSitenfoBuff(bAppender.Buff, serr, True, RegistrationResult.Registered)
        si.SaveSiteRegBuff(True)
        Return tki
    End Function

    ''' <summary>
    ''' Deletes the file at the registry path, clears that path, and stores a Nothing buffer with
    ''' CannotInitialise. Any exception message goes into serr and stops the later steps.
    ''' </summary>
    Public Sub Deletefile(ByRef serr as string)
        Try
            Dim re as new registry
            Dim pathname as string = re.RegFilePathV8
            System.io.File.Delete(pathname)
            re.RegFilePathV8 = ""
            Dim si as new SiteInformation
            si.Init
            si.SetSitenfoBuff(nothing, serr, true, RegistrationResult.CannotInitialise)
            si.SaveSiteRegBuff(true)

        Catch ex As Exception
            serr = ex.message
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds and encrypts the key from the given info, then patches only the key area of the
    ''' existing file, leaving its date fields as they are.
    ''' </summary>
    Public Sub Updatefile(ci As ComputerInfo, si As SiteInformation, bi As BasicInfo, tki As TecFileBuffInfo, ByRef serr As String)
        Dim rki As New RegkeyInfo
        rki.Init(ci, si, bi)

        Dim enc As New NMEncryter
        Dim encKey As String = enc.rkeNew.GetEncryptedRegkey(rki, serr)
        If serr <> "" Then Return

        UpdateRegistryKeyFromStrings(rki.SiteName, encKey, serr)
        Return

    End Sub

    Private Shared Function GetTecFilePath() As String
        Dim re as new Registry
        Return re.RegFilePathV8
    End Function
    ''' <summary>
    ''' Moves the file and then points the registry path at the new location. If the move throws,
    ''' for example because the target already exists, the registry path stays unchanged.
    ''' </summary>
    Public Sub MoveTecFile(Path As String, ByRef serr as string)
        Try
            If FileExists Then
                IO.File.Move(GetTecFilePath, Path)
                Dim re as new registry
                re.RegFilePathV8 = Path
                Return

            End If
            serr = "File does not exist"

        Catch ex as Exception
            serr = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' FileMode.Create replaces any existing file completely with the given buffer. Errors become
    ''' serr instead of exceptions.
    ''' </summary>
    Private Sub UpdateCreateFile(buff() As Byte, ByRef serr As String, path As String)
        Try
            Dim fs As New FileStream(path, FileMode.Create)
            fs.Write(buff, 0, buff.Length)
            fs.Close()
        Catch ex As Exception
            serr = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Decodes the file without the computer-info comparison or key decryption, so the result holds
    ''' only the raw file fields.
    ''' </summary>
    Public Function GetFileinfofromFile(si As SiteInformation, ByRef serr As String) As TecFileBuffInfo
        Dim tki As New TecFileBuffInfo
        Dim rki As New RegkeyInfo
        rki.Init(Nothing, si, Nothing)

        Dim buff() As Byte = GetFileBuffer(serr)
        If serr = "" Then
            tki.InitFromFileBuff(_ph, buff, si.SiteName, serr)
        End If
        tki.SetError(serr)
        Return tki
    End Function
    ''' <summary>
    ''' Full parse of the file using key info built from the given computer, site and basic info,
    ''' via TFCreator.GetTecfileinfo.
    ''' </summary>
    Public Function GetFileinfofromFile(ci As ComputerInfo, si As SiteInformation, bi As BasicInfo, ByRef serr As String) As TecFileBuffInfo
        Dim tki As New TecFileBuffInfo
        Dim rki As New RegkeyInfo
        rki.Init(ci, si, bi)

        Dim buff() As Byte = GetFileBuffer(serr)
        Return _TFCreator.GetTecfileinfo(buff, serr, rki)


    End Function
    Public ReadOnly Property FileExists As Boolean
        Get
            Return (System.IO.File.Exists(GetTecFilePath))
        End Get
    End Property
    ReadOnly property Creator As TFCreator
        Get
            Return _TFCreator
        End Get
    End Property
     ''' <summary>
     ''' Reads the file, encrypts the key with the site name, overwrites bytes from offset 1024, and
     ''' rewrites the whole file. Nothing is written if the read or the encryption fails.
     ''' </summary>
     Public Sub UpdateRegistryKeyFromStrings(siteName as string, regkey As String, ByRef serr As String)
        Dim buff As Byte() = GetFileBuffer(serr)
        If serr = "" Then
            Dim ba As ByteAppender = New ByteAppender(buff)
            Dim mc As New NMEncryter
            Dim enc As New NMEncryter
            ' The same fixed offset as SetRegKeyInBuffer, so both paths replace the same key area.
            Dim nkeypos As Integer = 1024

            Dim subarrenc As Byte() = CodeEx.Encryption.MarCrypt.EncryptAsByte(regkey, siteName, serr)
            If serr = "" Then
                ba.SetBuffat(subarrenc, nkeypos, subarrenc.Length)

                UpdateCreateFile(ba.Buff, serr, GetTecFilePath)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Decrypts a key on its own with an empty computer model, with no file involved. This lets a
    ''' typed key be validated before it is written.
    ''' </summary>
    Public Function CheckRegKeyonly(regkey As String, sitename as string, ByRef serr As String) As RegkeyResult
        Dim enc As New NMEncryter
        Return enc.rkeNew.DecryptkeyOnly(regkey, sitename, serr, "")
    End Function
    ''' <summary>
    ''' Wrapper used to decode and build the field layout of TecFileBuffInfo buffers. It is shared
    ''' with the handlers through their _parent.
    ''' </summary>
    Private _ph As TDWrapper = Discover.GetWrapper(Of TecFileBuffInfo)()
    Private Shared _inst As TecCreate
    ''' <summary>
    ''' Allocates exactly one slot per FieldData value and reads from the start of the file. If the
    ''' file is shorter, the remaining bytes stay zero; bytes beyond that size are ignored. A
    ''' missing file returns Nothing with "File does not exist".
    ''' </summary>
    Private Function GetFileBuffer(ByRef serr As String) As Byte()
        Dim enums() As FieldData = DirectCast([Enum].GetValues(GetType(FieldData)), FieldData())
        Dim path As String = GetTecFilePath()
        If IO.File.Exists(path) Then
            Try
                Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                    Dim buff() As Byte = DirectCast(Array.CreateInstance(GetType(Byte), enums.Count * VALBufferSIZE), Byte())
                    fs.Read(buff, 0, buff.Length)
                    Return buff
                End Using
            Catch ex As Exception
                serr = ex.Message

                Return Nothing

            End Try
        End If
        serr = "File does not exist"

        Return Nothing

    End Function

    ''' <summary>
    ''' A single TimeHandler shared by every handler, so the client and service throttling use the
    ''' same hourly timer and change checker.
    ''' </summary>
    Private _TimeHandler As TimeHandler = New TimeHandler(Me)

End Class
End Namespace
