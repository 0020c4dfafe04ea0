' Represents a row of the Customers table whose name and date-of-birth columns may be stored
' encrypted. FirstName, LastName, FullName and DOB hold the stored text as it is. The matching Dec
' properties go through the private Decryptor, which encrypts or decrypts a column only when the
' MemberSetting passed to SetMemsettings says so. SetMemsettings must therefore be called before
' any Dec property or DateofBirth is used. Birthday helpers work from the decrypted date of birth
' to decide alert windows and follow-up dates.
Imports SQLLib
Imports DORMERIX.Encryption
Imports System.Globalization
Imports GPI.Dates
Imports NMApp
Imports NMApp.Formatting
Imports DAL.Encryption
Imports DAL.Serv
Imports DORMERIX
Namespace OBJ
Public Class Customer
    Inherits SqlObject
#Region " Properties "
    ''' <summary>
    ''' Numbered from 1: FirstName is 1, LastName 2, FullName 3 and DOB 4.
    ''' </summary>
    Public Enum Columns
        FirstName = 1
        LastName
        FullName
        DOB
    End Enum
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "Customers"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "Customer_ID"
        End Get
    End Property

    ''' <summary>
    ''' These two are plain auto-properties, so unlike the name and DOB setters below they raise no
    ''' change notification.
    ''' </summary>
    Public Overridable Property NotifyReverseDate As DateTime = EMPTYDATE
    Public Overridable Property BirthDayNotified As Boolean = False

    Protected _MemberId As String = ""
    Public Overridable Property MemberId As String
        Get
            Return _MemberId
        End Get
        Set(value As String)
            _MemberId = value
        End Set
    End Property
    Protected _CustomerFirstCard_Child As CustomerFirstCard
    Public Overridable Property CustomerFirstCard_Child As CustomerFirstCard
        Get
            Return _CustomerFirstCard_Child
        End Get
        Set(value As CustomerFirstCard)
            _CustomerFirstCard_Child = value
        End Set
    End Property
    Protected _FirstName As String = ""
    Public Overridable Property FirstName As String
        Get
            Return _FirstName
        End Get
        Set(value As String)
            _FirstName = value
            ' The stored value is written as given, with no encryption step, and OnValueChanged is
            ' raised with the column name.
            Me.OnValueChanged("FirstName")
        End Set
    End Property
    Protected _LastName As String = ""
    Public Overridable Property LastName As String
        Get
            Return _LastName
        End Get
        Set(value As String)
            _LastName = value
            Me.OnValueChanged("LastName")
        End Set
    End Property
    Protected _FullName As String = ""
    Public Overridable Property FullName As String
        Get
            Return _FullName
        End Get
        Set(value As String)
            _FullName = value
            Me.OnValueChanged("FullName")
        End Set
    End Property
    Protected _DOB As String = ""
    Public Overridable Property DOB As String
        Get
            Return _DOB
        End Get
        Set(value As String)
            _DOB = value
            Me.OnValueChanged("DOB")
        End Set
    End Property

    Private _MemberGroup_Parent As MemberGroup
    Public Overridable Property MemberGroup_Parent As MemberGroup
        Get
            Return _MemberGroup_Parent
        End Get
        Set(value As MemberGroup)
            _MemberGroup_Parent = value
        End Set
    End Property
#End Region
#Region " External Services "
    Public Shared ReadOnly Property DB As DAL.Serv.CustomerSv
        Get
            Return DAL.Serv.CustomerSv.Inst
        End Get
    End Property

    Public Overridable Property DOBDec As String
        Get
            Return _Decryptor.DOBDec
        End Get
        Set(value As String)
            _Decryptor.DOBDec = value
        End Set
    End Property
    Public Overridable Property FirstNameDec As String
        Get
            Return _Decryptor.FirstNameDec
        End Get
        Set(value As String)
            _Decryptor.FirstNameDec = value
        End Set
    End Property
    Public Overridable Property LastNameDec As String
        Get
            Return _Decryptor.LastNameDec
        End Get
        Set(value As String)
            _Decryptor.LastNameDec = value
        End Set
    End Property
    Public Overridable Property FullNameDec As String
        Get
            Return _Decryptor.FullNameDec
        End Get
        Set(value As String)
            _Decryptor.FullNameDec = value
        End Set
    End Property
    ''' <summary>
    ''' Parses the decrypted DOB with the configured format. When parsing fails the result is
    ''' Date.MinValue, so use IsDOBValid to tell a missing birth date from a real one. The setter
    ''' formats the date and stores it through DOBDec, so it is encrypted when the setting requires
    ''' it.
    ''' </summary>
    Public Property DateofBirth As Date
        Get
            Dim hdate As Date
            Dim b As Boolean
            b = Date.TryParseExact(DOBDec, DOBFMT, CultureInfo.InvariantCulture, DateTimeStyles.None, hdate)
            Return hdate
        End Get
        Set(value As Date)
            Dim slongdate As String = Format(value, DOBFMT)
            DOBDec = slongdate
        End Set
    End Property
    ''' <summary>
    ''' Uses the same parse and format as DateofBirth but on the stored DOB text, with no encryption
    ''' step in either direction.
    ''' </summary>
    Public Property DateofBirthNonDEC As Date
        Get
            Dim hdate As Date
            Dim b As Boolean
            b = Date.TryParseExact(DOB, DOBFMT, CultureInfo.InvariantCulture, DateTimeStyles.None, hdate)
            Return hdate
        End Get
        Set(value As Date)
            Dim slongdate As String = Format(value, DOBFMT)
            DOB = slongdate
        End Set
    End Property

    ''' <summary>
    ''' Takes the MemberSetting's date-of-birth format, or DateFMT.FixedShortDate when no setting
    ''' has been given, so parsing and writing use one format.
    ''' </summary>
    Private ReadOnly Property DOBFMT As String
        Get
            If _Decryptor.ms Is Nothing Then Return DateFMT.FixedShortDate

            Return _Decryptor.ms.DateofBirthFormat
        End Get
    End Property
    Public Function IsDOBValid() As Boolean
        Dim b As Boolean
        Dim hdate As Date
        b = Date.TryParseExact(DOBDec, DOBFMT, CultureInfo.InvariantCulture, DateTimeStyles.None, hdate)
        Return b
    End Function
    Public ReadOnly Property MemberGroup As String
        Get
            If _MemberGroup_Parent IsNot Nothing Then
                Return _MemberGroup_Parent.DisplayName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Created together with the instance but with no MemberSetting. Its Dec properties call
    ''' _ms.Shouldecrypt without a check, so they throw NullReferenceException until SetMemsettings
    ''' has run.
    ''' </summary>
    Private _Decryptor As New Decryptor(Me)
    Private Class Decryptor
        Dim _parent As Customer
        Dim _ms As MemberSetting
        Dim eer As New NMEncrypter
        Sub New(ByVal parent As Customer)
            _parent = parent
        End Sub
        Public ReadOnly Property ms As MemberSetting
            Get
                Return _ms
            End Get
        End Property
        Public Sub SetMemsettings(ms As MemberSetting)
            _ms = ms
        End Sub
        ''' <summary>
        ''' Each Dec property works the same way: Shouldecrypt is asked about the column name, and
        ''' NMEncrypter converts between the plain value and the stored string only when it answers
        ''' yes. The setter writes the parent's backing field directly and then raises the parent's
        ''' OnValueChanged itself.
        ''' </summary>
        Public Overridable Property DOBDec As String
            Get
                If _ms.Shouldecrypt(Prop.DOB) Then
                    Return eer.DecrypttoString(_parent._DOB)
                Else
                    Return _parent._DOB
                End If
            End Get
            Set(value As String)
                If _ms.Shouldecrypt(Prop.DOB) Then
                    _parent._DOB = eer.EncryptAsString(value)
                Else
                    _parent._DOB = value
                End If
                _parent.OnValueChanged(Prop.DOB)
            End Set
        End Property
        Public Overridable Property FirstNameDec As String
            Get
                If _ms.Shouldecrypt(Prop.FirstName) Then
                    Return eer.DecrypttoString(_parent._FirstName)
                Else
                    Return _parent._FirstName
                End If
            End Get
            Set(value As String)
                If _ms.Shouldecrypt(Prop.FirstName) Then
                    _parent._FirstName = eer.EncryptAsString(value)
                Else
                    _parent._FirstName = value
                End If
                _parent.OnValueChanged(Prop.FirstName)
            End Set
        End Property
        Public Overridable Property LastNameDec As String
            Get
                If _ms.Shouldecrypt(Prop.LastName) Then
                    Return eer.DecrypttoString(_parent._LastName)
                Else
                    Return _parent._LastName
                End If
            End Get
            Set(value As String)
                If _ms.Shouldecrypt(Prop.LastName) Then
                    _parent._LastName = eer.EncryptAsString(value)
                Else
                    _parent._LastName = value
                End If
                _parent.OnValueChanged(Prop.LastName)
            End Set
        End Property
        Public Overridable Property FullNameDec As String
            Get
                If _ms.Shouldecrypt(Prop.FullName) Then
                    Return eer.DecrypttoString(_parent._FullName)
                Else
                    Return _parent._FullName
                End If
            End Get
            Set(value As String)
                If _ms.Shouldecrypt(Prop.FullName) Then
                    _parent._FullName = eer.EncryptAsString(value)
                Else
                    _parent._FullName = value
                End If
                _parent.OnValueChanged(Prop.FullName)
            End Set
        End Property

    End Class
    ''' <summary>
    ''' The clone gets a fresh Decryptor with no MemberSetting, so call SetMemsettings on it before
    ''' reading any Dec property.
    ''' </summary>
    Public Function Cloneme() As Customer
        Dim cm As New Customer
        CopyMe(cm)
        Return cm
    End Function
    ''' <summary>
    ''' Copies the stored, possibly encrypted, values straight into the target's backing fields, so
    ''' no OnValueChanged is raised and nothing is encrypted again. NotifyReverseDate,
    ''' BirthDayNotified and CustomerFirstCard_Child are not copied.
    ''' </summary>
    Public Sub CopyMe(ByVal cm As Customer)
        cm.PrimaryKey = Me.PrimaryKey
        cm._FirstName = _FirstName
        cm._LastName = _LastName
        cm._DOB = _DOB
        cm._FullName = _FullName
        cm._MemberId = _MemberId
        cm._MemberGroup_Parent = _MemberGroup_Parent
    End Sub
#End Region
#Region " Additional Helper Methods "
    ''' <summary>
    ''' Works on the stored fields, not the Dec ones. An empty FullName gives first and last name
    ''' joined by a space, and if both are empty the result is a single space.
    ''' </summary>
    Public Function getfullName() As String
        If _FullName = "" Then
            Return _FirstName & " " & _LastName
        Else
            Return _FullName
        End If
    End Function
    ''' <summary>
    ''' Falls back to the text before the first space of FullName, so "Ann Lee" gives "Ann". With no
    ''' space, the whole FullName is returned.
    ''' </summary>
    Public Function GetFirstName() As String
        If _FirstName = "" Then
            Dim l = _FullName.IndexOf(" ")
            If l > -1 Then
                Return _FullName.Substring(0, l)
            Else
                Return _FullName
            End If
        Else
            Return _FirstName
        End If
    End Function
    ''' <summary>
    ''' Compares only the day of the month of the birth date with today's day. Otherwise it returns
    ''' the day with its suffix, such as "on 3rd".
    ''' </summary>
    Public Function GetBdayshort() As String

        If Me.DateofBirth.Day = Now.Day Then
            Return "Today"
        Else
            Dim dt = Me.DateofBirth
            Return "on " & dt.Day & getApppend(dt.Day)
        End If

    End Function
    ''' <summary>
    ''' Numbers whose last two digits are 11 to 13 take "th" before the last-digit rule applies, so
    ''' 12 gives "th" and 22 gives "nd". Case Else is reached only for negative numbers, whose Mod
    ''' result is negative.
    ''' </summary>
    Private Function getApppend(ByVal num As Integer) As String

        If num Mod 100 >= 11 AndAlso num Mod 100 <= 13 Then Return "th"
        Select Case num Mod 10
            Case 1
                Return "st"
            Case 2
                Return "nd"
            Case 3
                Return "rd"
            Case 0, 4, 5, 6, 7, 8, 9
                Return "th"
            Case Else
                Return ""
        End Select


    End Function
    ''' <summary>
    ''' Places the birthday in dtnow's year, clamping the day to that month's length, so the 29th of
    ''' February becomes the 28th in a non-leap year. It then adds the alert's DaysAfter plus a
    ''' random 1 to 28 days, since Random.Next excludes its upper bound. Example: a birthday on the
    ''' 10th, DaysAfter 3 and a draw of 5 give the 18th.
    ''' </summary>
    Public Function GetNextreverse(ByVal al As Alert, ByVal dtnow As Date) As Date
        Dim dt = Me.DateofBirth
        Dim bd As New Date(dtnow.Year, dt.Month, Math.Min(dt.Day, Date.DaysInMonth(dtnow.Year, dt.Month)))

        Dim r As New Random
        Dim i = r.Next(1, 29)

        Dim nr As Date = DateAdd(DateInterval.Day, al.DaysAfter + i, bd)
        Return nr

    End Function
    ''' <summary>
    ''' Returns True when dtnow's date lies from DaysBefore days before to DaysAfter days after the
    ''' birthday. When the birthday and today fall on opposite sides of the year end, the birthday
    ''' moves to the previous or next year so the window can cross it. Example: a birthday on day 30
    ''' of month 12, checked on day 2 of month 1 with DaysAfter 5, uses last year's date, whose
    ''' window ends on day 4 of month 1, so the result is True.
    ''' </summary>
    Public Function IsCloseToBirthday(ByVal al As Alert, ByVal dtnow As Date) As Boolean
        Dim dt = Me.DateofBirth
        Dim bd As New Date(dtnow.Year, dt.Month, Math.Min(dt.Day, Date.DaysInMonth(dtnow.Year, dt.Month)))
        Dim bdm = (bd.Month)
        Dim cm = (dtnow.Month)
        If bdm = 12 And cm = 1 Then
            bd = New Date(dtnow.Year - 1, dt.Month, dt.Day)
        ElseIf cm = 12 And bdm = 1 Then
            bd = New Date(dtnow.Year + 1, dt.Month, dt.Day)
        End If
        If dtnow.Date > bd + New TimeSpan(al.DaysAfter, 0, 0, 0) Then Return False
        If dtnow.Date < bd - New TimeSpan(al.DaysBefore, 0, 0, 0) Then Return False
        Return True
    End Function
#End Region
#Region " Property Class "
    ''' <summary>
    ''' These names are the keys passed to OnValueChanged and to Shouldecrypt.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public MemberId As String = "MemberId"
        Public FirstName As String = "FirstName"
        Public LastName As String = "LastName"
        Public FullName As String = "FullName"
        Public DOB As String = "DOB"
        Public MemberGroup_Parent As String = "MemberGroup_Parent"
        Public BirthDayNotified As String = "BirthDayNotified"
        Public NotifyReverseDate As String = "NotifyReverseDate"
    End Class
#End Region
    ''' <summary>
    ''' Hands the setting to the Decryptor. This is needed before DateofBirth, IsDOBValid or any Dec
    ''' property is read or set.
    ''' </summary>
    Public Sub SetMemsettings(ms As MemberSetting)
        _Decryptor.SetMemsettings(ms)
    End Sub
End Class
End Namespace
