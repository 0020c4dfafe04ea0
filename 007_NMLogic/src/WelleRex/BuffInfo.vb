Option Strict On
Imports NMApp
Imports SQLLib

Namespace WelleRex
''' <summary>
''' Bundles the basic registration data, the site record and the computer details behind one object,
''' and most read-only properties here forward straight to one of those three. BasicInfo is set only
''' by the three-argument Init, so the properties that read it need that overload to have run first.
''' </summary>
Public Class RegkeyInfo

    Private _bi As BasicInfo
    Public ReadOnly Property BI() As BasicInfo
        Get
            Return _bi
        End Get
    End Property


    ''' <summary>
    ''' Reads and writes the Model field of the held ComputerInfo in place, so a CI must be assigned
    ''' or initialised first.
    ''' </summary>
    Public Property computModel() As String
        Get
            Return _ci.Model
        End Get
        Set(ByVal Value As String)
            _ci.Model = Value
        End Set
    End Property

    Private _si As SiteInformation

    Public ReadOnly Property GracePeriod() As Integer
        Get
            Return _bi.GracePeriod
        End Get
    End Property

    Public ReadOnly Property DateStart() As Date
        Get
            Return _bi.DateStart
        End Get
    End Property

    Public ReadOnly Property RegNumber() As Integer
        Get
            Return _bi.RegNumber
        End Get
    End Property


    Private _ci As TecFile.ComputerInfo

    Public Property CI() As TecFile.ComputerInfo
        Get
            Return _ci
        End Get
        Set(ByVal Value As TecFile.ComputerInfo)
            _ci = Value
        End Set
    End Property
    Private _numberofmonths As Integer = 12

    Public ReadOnly Property numberofmonths() As Integer
        Get
            Return _bi.NumberofMonths
        End Get
    End Property


    ''' <summary>
    ''' Takes up to the last six characters of SiteName in their original order, and sets keyval
    ''' from the final character's code minus 35. For example, "Riverside" gives "erside" and keyval
    ''' 101 - 35 = 66. If the site name is empty, the result is "" and keyval keeps the caller's
    ''' value. A last character with a code below 35 makes CByte throw, and nothing here catches it.
    ''' </summary>
    Public Function GetShortSiteNameandKey(ByRef keyval As Byte) As String
        Dim str As String = ""
        Dim k As Integer
        For i As Integer = SiteName.Length - 1 To 0 Step -1
            If k >= 6 Then Exit For
            Dim cc As Char = SiteName.Chars(i)
            str = CStr(cc) + str
            If i = SiteName.Length - 1 Then
                keyval = CByte(Asc(cc) - 35)
            End If
            k += 1
        Next

        Return str

    End Function

    ''' <summary>
    ''' Builds a model tag that is always six characters long when it succeeds. It keeps the last
    ''' six characters of the model and fills any shortfall on the left with bytes from enqarr,
    ''' which are picked using the characters of "Qorvi" plus the model's length. Any exception,
    ''' such as an index outside enqarr, is reported through serr, and the partly built string is
    ''' still returned.
    ''' </summary>
    Public Shared Function GetShortPaddedComputerName(ByVal computmodel As String, ByVal enqarr As Byte(), ByVal keyval As Byte, ByRef serr As String) As String
        Dim str As String = ""
        Dim k As Integer
        Try
            For i As Integer = computmodel.Length - 1 To 0 Step -1
                If k >= 6 Then Exit For
                Dim cc1 As Char = computmodel.Chars(i)
                str = CStr(cc1) + str
                k += 1
            Next

            Dim cpad As String
            cpad = "Qorvi" + computmodel.Length.ToString
            Dim bval As Byte
            ' The upper bound is evaluated once, before any prepends, so the loop adds exactly 6 -
            ' length characters. For model "AB" it adds four, for indexes 0 to 3 of "Qorvi2". A
            ' model of six or more characters adds none.
            For i As Integer = 0 To 5 - str.Length
                bval = CByte(Asc(cpad.Chars(i)))
                ' Each pad byte comes from enqarr at the pad character's code minus 35, so 'Q'
                ' (81) reads enqarr(46). Each new character goes in front, so the last pad
                ' character processed ends up leftmost.
                str = Chr(enqarr(bval - 35)) & str
            Next
        Catch ex As Exception
            serr = "computermodel" + ex.Message
        End Try
        Return str

    End Function

    Public ReadOnly Property GetDateStartString() As String
        Get
            Return Format(DateStart, "ddMMyyyy")
        End Get
    End Property

    Public ReadOnly Property IsForever() As Boolean
        Get
            Return _bi.IsForever
        End Get
    End Property

    Public ReadOnly Property SiteName() As String
        Get
            Return _si.SiteName
        End Get
    End Property

    ''' <summary>
    ''' Stores the three given objects by reference rather than copying them, so later changes made
    ''' through SI, CI or BI are seen by every holder.
    ''' </summary>
    Public Sub Init(ByVal ci As TecFile.ComputerInfo, ByVal si As SiteInformation, bi As BasicInfo)
        _si = si
        _ci = ci
        _bi = bi
    End Sub

    ''' <summary>
    ''' Loads the site record from the database and creates a fresh ComputerInfo, but leaves _bi
    ''' unchanged.
    ''' </summary>
    Public Sub Init()
        _si = New SiteInformation
        _si.Init()
        _ci = New TecFile.ComputerInfo


        _ci.Init()
    End Sub

    Public Sub setsite(ByVal si As SiteInformation)
        _si = si
    End Sub
    Public ReadOnly Property RegWarningDays() As Short
        Get
            Return _si.regwarningdays
        End Get
    End Property


    Public ReadOnly Property SI() As SiteInformation
        Get
            Return _si
        End Get
    End Property

End Class

''' <summary>
''' Wraps the database SiteInfo row and exposes only the registration-related columns, together with
''' load, set-buffer and save steps.
''' </summary>
Public Class SiteInformation
    ''' <summary>
    ''' Reads and writes the path held on the shared Registry.Inst object rather than anything on
    ''' this instance, so every SiteInformation sees the same value.
    ''' </summary>
    Public Property RegFileLocation() As String
        Get
            Return Registry.Inst.RegFilePathV8
        End Get
        Set(ByVal Value As String)
            Registry.Inst.RegFilePathV8 = Value
        End Set
    End Property

    Private _si As DAL.OBJ.SiteInfo

    Public ReadOnly Property SiteName() As String
        Get
            If _si IsNot Nothing Then
                Return _si.SiteName
            End If
            ' Returns Nothing when Init has not loaded a row, and callers that take .Length of
            ' this value will then throw.
            Return Nothing
        End Get
    End Property

    Public Sub Init()
        _si = DAL.OBJ.SiteInfo.DB.GetSiteInfo()
    End Sub
    Public ReadOnly Property regwarningdays() As Short
        Get
            Return _si.RegWarningDays
        End Get
    End Property


    ''' <summary>
    ''' Updates the in-memory row only; SaveSiteRegBuff must follow for the change to persist. The
    ''' result is replaced only when bresultChanged is true.
    ''' </summary>
    Public Sub SetSitenfoBuff(ByVal buff As Byte(), ByRef serr As String, bresultChanged As Boolean, ByVal result As RegistrationResult)
        If bresultChanged Then
            _si.RegistrationResult = result
        End If
        If buff IsNot Nothing Then
            Dim len As Integer = buff.Length
            Dim bc As New BuffCopy(buff)
            ' Always stores exactly 1536 bytes, which is six of the 256-byte slots that GetString
            ' reads. If buff is shorter, GetBuffAt returns a zero-filled array and reports "source
            ' buff too small" in serr.
            _si.RegDataV8 = bc.GetBuffAt(0, 1536, serr)
        Else
            _si.RegDataV8 = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Writes only RegDataV8 when resultchanged is False, and writes RegDataV8 together with
    ''' RegistrationResult otherwise. Pass the same flag that was given to SetSitenfoBuff.
    ''' </summary>
    Public Sub SaveSiteRegBuff(Optional ByVal resultchanged As Boolean = True)
        If Not resultchanged Then
            DAL.OBJ.SiteInfo.DB.SaveObjectOneProperty(_si, DAL.OBJ.SiteInfo.Prop.RegDataV8)
        Else
            DAL.OBJ.SiteInfo.DB.SaveObjectTwoProperties(_si, DAL.OBJ.SiteInfo.Prop.RegDataV8, DAL.OBJ.SiteInfo.Prop.RegistrationResult)

        End If


    End Sub


    Public ReadOnly Property Buff() As Byte()
        Get
            Return _si.RegDataV8
        End Get
    End Property

End Class

''' <summary>
''' Works on the caller's array itself, not a copy, so SetBuffAt changes the array that was passed
''' to the constructor.
''' </summary>
Public Class BuffCopy
    Private _Buff As Byte()

    Public Sub New(ByVal buff As Byte())
        _Buff = buff
    End Sub

    ''' <summary>
    ''' Always returns a new array of length len. On any error it stays all zeros and serr explains
    ''' why, so callers must check serr rather than the result. A negative len makes CreateInstance
    ''' throw.
    ''' </summary>
    Public Function GetBuffAt(pos As Integer, len As Integer, ByRef serr As String) As Byte()
        Dim desBuff As Byte() = CType(Array.CreateInstance(GetType(Byte), len), Byte())

        If _Buff Is Nothing Then
            serr = "source buff is nothing"
        ElseIf pos + len > _Buff.Length Then
            serr = "source buff too small"
        Else
            Array.Copy(_Buff, pos, desBuff, 0, len)
        End If
        Return desBuff
    End Function
    Public Function SetBuffAt(pos As Integer, BuffSource As Byte(), ByRef serr As String) As Object
        If _Buff Is Nothing Then
            serr = "target buff is nothing"
        ElseIf BuffSource Is Nothing Then
            serr = "source buff is nothing"
        ElseIf _Buff.Length < BuffSource.Length + pos Then
            serr = "target buff is too short"
        Else
            Array.Copy(BuffSource, 0, _Buff, pos, BuffSource.Length)
        End If
        ' Returns the same wrapped array, typed as Object, whether or not the copy happened.
        Return _Buff
    End Function
End Class

''' <summary>
''' Holds the registration fields that are written to, and read from, an encrypted buffer. Each
''' FieldData member name must match a property name here, because values are fetched and set by
''' that name through the TDWrapper.
''' </summary>
Public Class TecFileBuffInfo

    Public RKI As RegkeyInfo

    Public Sub New()

    End Sub

    Public Sub New(ByVal rki As RegkeyInfo, ByVal regkey As String)
        Me.RKI = rki
        CreationDatestr = GPI.Dates.Standard.GetAusLongDate(Now)
        CurrentDateStr = GPI.Dates.Standard.GetAusLongDate(Now)
        Me.RegistrationKey = regkey
        Me.SecondCount = "0"
        ' Copies the computer details from rki.CI at construction time, so later changes to CI are
        ' not reflected here.
        macid = rki.CI.macid
        manufacturerName = rki.CI.manufacturerName
        Model = rki.CI.Model
        SystemType = rki.CI.SystemType
        ' SiteName must not be Nothing here, because SetSiteName reads its Length.
        SetSiteName(rki.SiteName)

        Return

    End Sub

    ''' <summary>
    ''' Splits names longer than 40 characters between the two properties. For example, a
    ''' 50-character name puts characters 0 to 39 in SiteName and the remaining 10 in SiteName2.
    ''' Shorter names leave SiteName2 at "empty".
    ''' </summary>
    Private Sub SetSiteName(ByVal sitename As String)
        If sitename.Length <= 40 Then
            Me.SiteName = sitename
        Else
            Me.SiteName = sitename.Substring(0, 40)
            Me.SiteName2 = sitename.Substring(40)
        End If
    End Sub

    ''' <summary>
    ''' "empty" is the marker compareSiteName uses to tell a short, single-part site name.
    ''' </summary>
    Public Property SiteName2 As String = "empty"
    Public regkeyresult As New RegkeyResult

    Public Property CreationDatestr As String = ""
    Public Property CurrentDateStr As String = ""
    Public Property SecondCount As String = "0"
    Public Property macid As String = ""
    Public Property manufacturerName As String = ""
    Public Property Model As String = ""
    Public Property SystemType As String = ""
    Public Property SiteName As String = ""
    Public Property RegistrationKey As String

    Public Property Reserved1 As String = " "
    Public Property Reserved2 As String = " "
    Public Property Reserved3 As String = " "
    ''' <summary>
    ''' Ignores empty strings, so a later blank result cannot clear an error that was recorded
    ''' earlier.
    ''' </summary>
    Public Sub SetError(ByVal serr As String)
        If serr <> "" Then _ErrorString = serr
    End Sub

    Private _ErrorString As String = ""
    Public ReadOnly Property ErrorString() As String
        Get
            Return _ErrorString
        End Get
    End Property

    Public ReadOnly Property IsOk() As Boolean
        Get
            Return ErrorString = ""
        End Get
    End Property
    ''' <summary>
    ''' Encrypts each field in FieldData order and appends the bytes. The two site-name fields use
    ''' the fixed key, and every other field is keyed by SiteName, so the site name must be known to
    ''' decode them. serr should be empty on entry, because any text in it stops the loop after the
    ''' first field.
    ''' </summary>
    Friend Function CreateByteBuilder(ByVal ph As CodeEx.STypes.TDWrapper,
                                     ByRef serr As String) As CR.Bytes.ByteAppender
        Dim fds As FieldData() = CType([Enum].GetValues(GetType(FieldData)), FieldData())
        Dim nmenc As New NMLogic.TecFile.NMEncryter
        Dim ba As New CR.Bytes.ByteAppender

        If (Me.SiteName = "") Then
            serr = "Null Site Info"
            Return ba
        End If


        Dim val, key As String
        Dim byteval As Byte()
        key = "ENCRYPTION_KEY_PLACEHOLDER"
        For Each fd As FieldData In fds
            If fd = FieldData.SiteName Or fd = FieldData.SiteName2 Then
                key = "ENCRYPTION_KEY_PLACEHOLDER"
            Else
                key = SiteName
            End If
            ' A property that is missing or holds Nothing ends the build, with the bytes gathered
            ' so far returned.
            val = CStr(ph.GetValue(fd.ToString, Me))
            If val Is Nothing Then
                serr = "cannot find property " + fd.ToString
            Else
                byteval = CodeEx.Encryption.MarCrypt.EncryptAsByte(val, key, serr)
            End If
            If serr <> "" Then
                Return ba
            End If
            If byteval IsNot Nothing Then
                ba.Append(byteval)
            End If

        Next

        Return ba
    End Function

    ''' <summary>
    ''' Decrypts every field from its slot and sets the property of the same name. It stops at the
    ''' first error, leaving any fields already set in place. The sitename argument is the key for
    ''' all fields except the two site-name fields.
    ''' </summary>
    Friend Sub InitFromFileBuff(ByVal ph As CodeEx.STypes.TDWrapper, ByVal buff As Byte(),
                               ByVal sitename As String,
                               ByRef serr As String)
        Dim str As String
        str = ""
        Dim nmenc As New NMLogic.TecFile.NMEncryter
        Dim fds As FieldData() = CType([Enum].GetValues(GetType(FieldData)), FieldData())
        For Each fd As FieldData In fds
            Dim k2 As String
            If fd = FieldData.SiteName Or fd = FieldData.SiteName2 Then
                k2 = "ENCRYPTION_KEY_PLACEHOLDER"
            Else
                k2 = ""
            End If
            str = GetString(fd, buff, nmenc, sitename, serr, k2)
            If serr <> "" Then Exit For
            ph.SetValue(fd.ToString, Me, str)
        Next
    End Sub

    ''' <summary>
    ''' Reads only the fields whose FieldData value is below 6. Only SiteName uses the fixed key
    ''' here, and the others use the sitename argument.
    ''' </summary>
    Friend Sub LimitedInitFromFileBuff(ByVal ph As CodeEx.STypes.TDWrapper, ByVal buff As Byte(),
                               ByVal sitename As String,
                               ByRef serr As String)
        Dim str As String = ""
        Dim nmenc As New NMLogic.TecFile.NMEncryter
        Dim fds As FieldData() = CType([Enum].GetValues(GetType(FieldData)), FieldData())
        For Each fd As FieldData In fds
            If fd >= 6 Then Return
            If fd = FieldData.SiteName Then
                str = GetString(fd, buff, nmenc, sitename, serr, "ENCRYPTION_KEY_PLACEHOLDER")
            Else
                str = GetString(fd, buff, nmenc, sitename, serr)
            End If

            If serr <> "" Then Exit For
            ph.SetValue(fd.ToString, Me, str)
        Next
    End Sub


    ''' <summary>
    ''' Reads the 256-byte slot at the field's value times 256, so value 3 starts at offset 768. It
    ''' decrypts with decryptkey when one is given, and otherwise with sitename. It fails with "null
    ''' siteinfo" when both are empty.
    ''' </summary>
    Private Function GetString(ByVal fd As FieldData, ByVal buff As Byte(), ByVal enc As NMLogic.TecFile.NMEncryter,
                               ByVal sitename As String, ByRef serr As String, Optional ByVal decryptkey As String = "") As String

        Dim str As String
        Dim bc As New BuffCopy(buff)
        Dim bytback As Byte() = bc.GetBuffAt(CInt(fd) * 256, 256, serr)
        If decryptkey = "" Then
            If sitename <> "" Then
                str = CodeEx.Encryption.MarCrypt.DecryptasString(bytback, sitename, serr)
            Else
                serr = "null siteinfo"
                str = ""

            End If
        Else
            str = CodeEx.Encryption.MarCrypt.DecryptasString(bytback, decryptkey, serr)
        End If


        Return str
    End Function

    ''' <summary>
    ''' Accepts a name of 41 to 79 characters only if both halves match. It accepts a name of 40
    ''' characters or fewer only if SiteName2 is still "empty" and SiteName matches. Names of 80 or
    ''' more characters always return False.
    ''' </summary>
    Private Function compareSiteName(ByVal sitename As String) As Boolean
        If sitename.Length > 40 Then
            If Me.SiteName = sitename.Substring(0, 40) Then
                If sitename.Length < 80 Then
                    If Me.SiteName2 = sitename.Substring(40) Then
                        Return True
                    End If
                End If
            End If
        Else
            If Me.SiteName2 = "empty" Then
                Return Me.SiteName = sitename
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' A site mismatch returns at once. The hardware checks do not return, so when several differ,
    ''' serr holds the last one found, with System Type checked last. serr is left unchanged when
    ''' everything matches.
    ''' </summary>
    Public Sub CompareInfo(ByVal sitename As String, ByVal ci As TecFile.ComputerInfo, ByRef serr As String)
        If Not compareSiteName(sitename) Then
            serr = "Wrong Site Name"
            Return
        End If

        If Me.manufacturerName <> ci.manufacturerName Then
            serr = "Wrong Maunfacturer Name"
        End If
        If Me.Model <> ci.Model Then
            serr = "Wrong Model"
        End If
        If Me.SystemType <> ci.SystemType Then
            serr = "Wrong System Type"
        End If

    End Sub

End Class
End Namespace
