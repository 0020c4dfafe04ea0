' Parses registration replies and builds encrypted registration blocks. ReplyData gathers received
' bytes until the declared length has arrived. It then reads a fixed header and an application
' group name and decrypts the rest with the site name. Encryptedbase splits the decrypted text on
' '|' into start date, day count, grace days, forever flag and server date. Subclasses then read
' an error name and a current date. GetRegStatus turns these dates into a status.
' GetApplicationRegBa writes the same seven fields in the same order, which is the layout that
' ApplicationandRegdata reads back.
Imports GPI
Imports GPI.Dates
Imports UA = UpgraderApp
Imports CE = CodeEx
Namespace RegService
Public Class ServerReply
    Inherits CR.Bytes.ByteAppender

    ''' <summary>
    ''' Reply codes mirror the request codes, so a reply's first byte matches the request it
    ''' answers.
    ''' </summary>
    Public Enum ReplyTypes
        RegistrationStatus = RequestTypes.RegistrationStatus
    End Enum
    Public Const ETX As Byte = 3 'end of message

    ''' <summary>
    ''' 10 = 1 type byte + 4 length bytes + 1 error byte + the int at offset 6 that holds the group
    ''' name length, so the group name starts at offset 10.
    ''' </summary>
    Public Const NON_VARIABLE_LEN = 10
    ''' <summary>
    ''' Base holder for decrypted registration fields. It parses the first five fields, and
    ''' subclasses go further through UnpacSarrRemainder and ExpectedArrayCount.
    ''' </summary>
    Public Class Encryptedbase
        Public NumberofDays As Integer
        Public graceperiodDays As Integer
        Public isforever As Boolean
        Public ServerDate As Date = Standard.EMPTYDATE
        Public datestarted As Date = Standard.EMPTYDATE
        ''' <summary>
        ''' Set when any field fails to parse, when any exception occurs while decrypting, or when
        ''' too few fields are present. GetRegStatus checks it only after the NoData and server date
        ''' tests.
        ''' </summary>
        Protected _DecrytionFail As Boolean
        Public Overridable Property Regserr As UA.Registration.RegErrors
        ''' <summary>
        ''' When set, GetRegStatus returns None before it checks anything else.
        ''' </summary>
        Protected NoData As Boolean
        ''' <summary>
        ''' Minimum field count. If fewer fields arrive, the decryption counts as failed even when
        ''' every field that is present parsed.
        ''' </summary>
        Protected Overridable ReadOnly Property ExpectedArrayCount As Integer
            Get
                Return 5
            End Get
        End Property
        ''' <summary>
        ''' Each field is parsed only if the split array reaches it. A short array leaves later
        ''' fields at their defaults, and the ExpectedArrayCount check then flags it.
        ''' </summary>
        Public Overridable Sub Decryptencbytes(ba As CR.Bytes.ByteAppender, sitename As String, startPos As Integer)
            Try
                If ba.Length = 0 Then
                    NoData = True
                    Exit Sub
                End If
                Dim sarr As String() = CE.Encryption.FancyCrypt.DecryptAsString(ba.GetBuffendAt(startPos), sitename).Split("|"c)
                Dim index As Integer = 0
                If sarr.Length > index Then
                    ' When TryParseExact fails, it still overwrites datestarted with
                    ' Date.MinValue.
                    If Not Date.TryParseExact(sarr(index), Standard.AusShortDate, System.Globalization.CultureInfo.InvariantCulture, Nothing, datestarted) Then
                        _DecrytionFail = True
                    End If
                End If
                index += 1
                If sarr.Length > index Then
                    If IsNumeric(sarr(index)) Then
                        NumberofDays = CInt(sarr(index))
                    Else
                        _DecrytionFail = True
                    End If
                End If
                index += 1
                If sarr.Length > index Then
                    If IsNumeric(sarr(index)) Then
                        graceperiodDays = CInt(sarr(index))
                    Else
                        _DecrytionFail = True
                    End If
                End If
                index += 1
                If sarr.Length > index Then
                    ' Boolean.Parse throws on any text other than True or False. The Catch then
                    ' sets the fail flag and leaves the remaining fields unread.
                    isforever = Boolean.Parse(sarr(index))
                End If
                index += 1
                If sarr.Length > index Then
                    If Not Date.TryParseExact(sarr(index), Standard.AusShortDate, System.Globalization.CultureInfo.InvariantCulture, Nothing, ServerDate) Then
                        _DecrytionFail = True
                    End If
                End If

                ' index is 4 here, on the last base field, so an override must increment it before
                ' reading the next field.
                UnpacSarrRemainder(sarr, index)
                If sarr.Length < ExpectedArrayCount Then
                    _DecrytionFail = True
                End If
            Catch ex As Exception
                _DecrytionFail = True
            End Try
        End Sub
        ''' <summary>
        ''' The base type stops after five fields. Overrides receive the index of the last field
        ''' read and advance it themselves.
        ''' </summary>
        Protected Overridable Sub UnpacSarrRemainder(sarr As String(), ByRef lastindex As Integer)

        End Sub
        ''' <summary>
        ''' Decrypts a whole buffer from offset 0 as the seven-field application layout.
        ''' </summary>
        Public Shared Function DecryptapplicationBa(buff As Byte(), sitename As String) As ApplicationandRegdata
            Dim ar As New ApplicationandRegdata
            ar.Decryptencbytes(New CR.Bytes.ByteAppender(buff), sitename, 0)
            Return ar
        End Function
        Public Overrides Function ToString() As String
            Dim s As String = ""
            s &= " RegError: " & Regserr.ToString
            s &= " Datestarted: " & Format(datestarted, Standard.AusShortDate)
            s &= " NumberofDays: " & NumberofDays
            s &= " GraceperiodDays: " & graceperiodDays
            s &= " isforever: " & isforever
            s &= " ServerDate: " & Format(ServerDate, Standard.AusShortDate)
            s &= " DecrytionFail: " & _DecrytionFail
            Return s
        End Function
        ''' <summary>
        ''' Writes the five base fields, then Regserr by name, then regcurrentdate in long date
        ''' form. This matches the order in which ApplicationandRegdata unpacks them. Enum.TryParse
        ''' reads the name back.
        ''' </summary>
        Public Function GetApplicationRegBa(siteName As String, regcurrentdate As Date) As CR.Bytes.ByteAppender
            Dim s As String = Format(datestarted, Standard.AusShortDate)
            s &= "|" & NumberofDays
            s &= "|" & graceperiodDays
            s &= "|" & isforever
            s &= "|" & Format(ServerDate, Standard.AusShortDate)
            s &= "|" & Regserr.ToString
            s &= "|" & Format(regcurrentdate, Standard.AusLongDate)
            Dim buff As Byte() = CE.Encryption.FancyCrypt.EncryptStringToBytes(s, siteName)
            Return New CR.Bytes.ByteAppender(buff)
        End Function
        Public ReadOnly Property ExpiryDate As Date
            Get
                ' Example: a start of 1 March, 10 days and 5 grace days gives 16 March. EndRegdate
                ' would give 11 March.
                Return datestarted.AddDays(NumberofDays).AddDays(graceperiodDays)
            End Get
        End Property

        Public ReadOnly Property EndRegdate As Date
            Get
                Return datestarted.AddDays(NumberofDays)
            End Get
        End Property

        ''' <summary>
        ''' CInt rounds the fractional days that time of day produces, with halves going to even:
        ''' 2.5 days gives 2. The result is negative once the date has passed.
        ''' </summary>
        Default Public ReadOnly Property DaysToExpiry(dt As Date) As Integer
            Get
                Dim ts = ExpiryDate - dt
                Return CInt(ts.TotalDays)
            End Get
        End Property
        Public ReadOnly Property DaysToRegEnd(dt As Date) As Integer
            Get
                Dim ts = EndRegdate - dt
                Return CInt(ts.TotalDays)
            End Get
        End Property
        ''' <summary>
        ''' Checks run in a fixed order: no data, then a server date more than 30 days before dt,
        ''' then a decryption failure, then the forever flag, then the date ranges. A failed
        ''' ServerDate parse leaves Date.MinValue, so it reports UnknownDate instead of
        ''' DecryptionError.
        ''' </summary>
        Public Overridable Function GetRegStatus(dt As Date) As UA.Registration.RegStatus
            If NoData Then
                Return UA.Registration.RegStatus.None
            End If
            If ServerDate.AddDays(30) < dt Then
                Return UA.Registration.RegStatus.UnknownDate
            End If
            If _DecrytionFail Then
                Return UA.Registration.RegStatus.DecryptionError
            End If

            If isforever = False Then
                Dim regend As Date = datestarted.AddDays(NumberofDays)
                Dim expired As Date = regend.AddDays(graceperiodDays)
                ' The comparisons are strict, so dt equal to a boundary still counts as the
                ' earlier status. Using the 1 March example, 12 March gives GracePeriod and 17
                ' March gives Expired.
                If dt > expired Then
                    Return UA.Registration.RegStatus.Expired
                End If
                If dt > regend Then
                    'grace period
                    Return UA.Registration.RegStatus.GracePeriod
                End If
                Return UA.Registration.RegStatus.Registered
            Else
                Return UA.Registration.RegStatus.Registered
            End If

        End Function

    End Class
    ''' <summary>
    ''' Reads the error name and the current date after the base fields. It keeps the base minimum
    ''' of five, so a missing sixth or seventh field does not set the fail flag.
    ''' </summary>
    Public Class RegistryData
        Inherits Encryptedbase
        Public RegCurrentDate As Date = Standard.EMPTYDATE
        Protected Overrides Sub UnpacSarrRemainder(sarr As String(), ByRef index As Integer)
            index += 1
            If sarr.Length > index Then
                If Not [Enum].TryParse(Of UA.Registration.RegErrors)(sarr(index), Regserr) Then
                    _DecrytionFail = True
                End If
            End If
            index += 1
            If sarr.Length > index Then
                If Not Date.TryParseExact(sarr(index), Standard.AusLongDate, System.Globalization.CultureInfo.InvariantCulture, Nothing, RegCurrentDate) Then
                    _DecrytionFail = True
                End If
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Requires all seven fields that GetApplicationRegBa writes.
    ''' </summary>
    Public Class ApplicationandRegdata
        Inherits Encryptedbase
        Public Property RegCurrentDate As Date = Standard.EMPTYDATE
        Protected Overrides ReadOnly Property ExpectedArrayCount As Integer
            Get
                Return 7
            End Get
        End Property
        Protected Overrides Sub UnpacSarrRemainder(sarr As String(), ByRef index As Integer)
            index += 1
            If sarr.Length > index Then
                If Not [Enum].TryParse(Of UA.Registration.RegErrors)(sarr(index), Regserr) Then
                    _DecrytionFail = True
                End If
            End If
            index += 1
            If sarr.Length > index Then
                If Not Date.TryParseExact(sarr(index), Standard.AusLongDate, System.Globalization.CultureInfo.InvariantCulture, Nothing, RegCurrentDate) Then
                    _DecrytionFail = True
                End If
            End If
        End Sub
        ''' <summary>
        ''' A stored RegCurrentDate takes the place of the caller's date, so the status follows the
        ''' date carried in the data.
        ''' </summary>
        Public Overrides Function GetRegStatus(dt As Date) As UA.Registration.RegStatus
            If RegCurrentDate <> Standard.EMPTYDATE Then
                Return MyBase.GetRegStatus(RegCurrentDate)

            End If
            Return MyBase.GetRegStatus(dt)

        End Function
        ''' <summary>
        ''' Uses the same choice of date for display and falls back to the local clock.
        ''' </summary>
        Private Function Getdate() As Date
            If RegCurrentDate <> Standard.EMPTYDATE Then
                Return RegCurrentDate
            End If
            Return Now
        End Function
        Public Overrides Function ToString() As String
            Dim s As String = ""
            s &= " " & MyBase.ToString
            s &= " Status " & GetRegStatus(Now).ToString
            Return s
        End Function
        ''' <summary>
        ''' The four listed registration errors return a message at once and leave rs unchanged. Any
        ''' status without a case, such as UnknownDate, returns an empty string.
        ''' </summary>
        Public Function GetDisplayString(ByRef rs As UA.Registration.RegStatus) As String
            Dim d As Date = Getdate()
            Select Case Regserr
                Case UA.Registration.RegErrors.SiteNameNotStored
                    Return "Registration. No site name stored"
                Case UA.Registration.RegErrors.NoAppGroup
                    Return "Registration. No application group registerd"
                Case UA.Registration.RegErrors.SiteNameChanged
                    Return "Registration. Site name changed"
                Case UA.Registration.RegErrors.NoSiteRecord
                    Return "Registration. No site record"
            End Select
            rs = GetRegStatus(d)
            Dim i As Integer
            Select Case rs
                Case UA.Registration.RegStatus.GracePeriod
                    i = Me.DaysToExpiry(d)
                    If i = 1 Then
                        Return "Registration in grace period " & i & " day to expiry "
                    Else
                        Return "Registration in grace period " & i & " days to expiry "
                    End If
                Case UA.Registration.RegStatus.DecryptionError
                    Return "Registration decryption error contact Prirobex to re-register. "
                Case UA.Registration.RegStatus.Expired
                    Return "Registration expired. Contact Prirobex to re-register. "
                Case UA.Registration.RegStatus.Registered
                    i = DaysToRegEnd(d)
                    If i = 1 Then
                        Return "Registered. " & i & " day to end of registration "
                    Else
                        Return "Registered. " & i & " days to end of registration "
                    End If
                Case UA.Registration.RegStatus.None
                    Return "Never registered. Contact Prirobex to register."
            End Select
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Built from the first received chunk. Append adds later chunks and parses again from the
    ''' start of the buffer each time.
    ''' </summary>
    Public Class ReplyData
        Inherits Encryptedbase
        Public ReplyLen As Integer
        Public ReplyType As ReplyTypes
        ''' <summary>
        ''' Holds the bytes past ReplyLen when more than one reply arrived together, or the whole
        ''' buffer while the reply is still incomplete.
        ''' </summary>
        Public RemainingBuff() As Byte
        Public IsComplete As Boolean
        Private _ba As CR.Bytes.ByteAppender
        Public ApplicationGroup As String

        Sub New(ba As CR.Bytes.ByteAppender, siteName As String)
            _ba = ba
            setdata(siteName)
        End Sub
        Protected Sub setdata(siteName As String)
            ' The type byte needs at least 2 bytes. Reading the length int at offset 1 needs at
            ' least 5.
            If _ba.Length > 1 Then
                ReplyType = _ba.Buff(0)
                If _ba.Length > 4 Then
                    ReplyLen = _ba.GetInt(1)
                    ' Example: ReplyLen 30 with 36 bytes received keeps the last 6 bytes in
                    ' RemainingBuff and cuts the buffer at 30.
                    If _ba.Length > ReplyLen Then
                        RemainingBuff = _ba.GetBuffendAt(ReplyLen)
                        _ba.Cut(ReplyLen)
                        IsComplete = True
                    ElseIf _ba.Length = ReplyLen Then
                        IsComplete = True
                    Else
                        RemainingBuff = _ba.Buff
                    End If
                End If
                If IsComplete Then
                    Dim appLen As Integer = _ba.GetInt(6)
                    ' The group name must end before the buffer does. With 40 bytes, appLen must
                    ' be below 30, or there is no data.
                    If appLen >= (_ba.Length - NON_VARIABLE_LEN) Then
                        NoData = True
                    Else
                        ApplicationGroup = _ba.GetStringAt(NON_VARIABLE_LEN, appLen)
                        ' Regserr here comes from byte 5 through the override below. Only an OK
                        ' error byte leads to decryption.
                        If Regserr = UpgraderApp.Registration.RegErrors.OK Then
                            ' The encrypted part starts right after the group name, at offset 10 +
                            ' appLen.
                            Decryptencbytes(_ba, siteName, NON_VARIABLE_LEN + appLen)
                        Else
                            NoData = True
                        End If
                    End If
                End If
            End If
            '1 byte ReplyType
            '4 bytes for length
            '1 byte for error
        End Sub
        Public Sub Append(ba As CR.Bytes.ByteAppender, siteName As String)
            _ba.Append(ba)
            setdata(siteName)
        End Sub

        Public Overrides Function ToString() As String
            Dim s As String = ""
            s &= "Aplication Group: " & ApplicationGroup
            s &= " " & MyBase.ToString
            Return s
        End Function
        ''' <summary>
        ''' Always reads the error byte at offset 5 of the received buffer. Assignments, including
        ''' those from Enum.TryParse, have no effect.
        ''' </summary>
        Public Overrides Property Regserr As UA.Registration.RegErrors
            Get
                Return _ba.Buff(5)
            End Get
            Set(value As UA.Registration.RegErrors)
            End Set
        End Property
    End Class


End Class
End Namespace
