' Maps one row of the SiteInfos table to site-wide settings: registration byte data, print timing,
' site name, opening and closing times, file paths and the member clear schedule. The clear period
' is stored once as _MembClearMinutes. MemberClearsPerDay, the hour and minute parts,
' MemberClearPeriod and its display string all read or rewrite that one field. The open and close
' checks compare only the time of day and handle opening hours that run past midnight.
' IsPastMemberClearTime combines the period with LastClearTime.
Imports SQLLib
Imports System.Data.SqlClient
Imports DAL.Serv
Imports NMApp
Imports NMApp.Product.Printing
Imports GPI
Imports GPI.Dates.Standard
Imports GPI.Extensions
Imports Microsoft.VisualBasic.CompilerServices

Namespace OBJ
Public Class SiteInfo
    Inherits SqlObject

#Region "Implementation of the SQLObject"
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "SiteInfos"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "SiteInfo_ID"
        End Get
    End Property

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase

        Public ServiceLogFilePath As String = "ServiceLogFilePath"
        Public TimeMemberClear As String = "TimeMemberClear"
        Public ClearedToday As String = "ClearedToday"
        Public MapFileDirectory As String = "MapFileDirectory"
        Public TimeSiteOpen As String = "TimeSiteOpen"
        Public TimeSiteClosed As String = "TimeSiteClosed"
        Public ImagePath As String = "ImagePath"
        Public MembClearMinutes As String = "MembClearMinutes"
        Public LastClearTime As String = "LastClearTime"
        Public SiteName As String = "SiteName"
        Public PrintTiming As String = "PrintTiming"
        Public RegWarningDays As String = "RegWarningDays"
        Public RegData As String = "RegData"
        Public RegistrationResult As String = "RegistrationResult"
        Public RegDataV8 As String = "RegDataV8"
        Public SiteVals As String = "SiteVals"
    End Class
#End Region


    Public Property SiteVals As Byte()

    Private _RegistrationResult As NMApp.RegistrationResult = NMApp.RegistrationResult.UNDEFINED
    Public Property RegistrationResult As NMApp.RegistrationResult
        Get
            Return _RegistrationResult
        End Get
        Set(value As NMApp.RegistrationResult)
            _RegistrationResult = value
        End Set
    End Property

    Protected _RegData As Byte()
    Public Overridable Property RegData() As Byte()
        Get
            Return _RegData
        End Get
        Set(value As Byte())
            _RegData = value
        End Set
    End Property

    Protected _RegDataV8 As Byte()
    Public Overridable Property RegDataV8() As Byte()
        Get
            Return _RegDataV8
        End Get
        Set(value As Byte())
            _RegDataV8 = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 14 until a stored value replaces it.
    ''' </summary>
    Private _RegWarningDays As Int16 = 14
    Public Property RegWarningDays() As Int16

        Get
            Return _RegWarningDays
        End Get
        Set(ByVal Value As Int16)
            _RegWarningDays = Value
        End Set
    End Property

    Private _PrintTiming As NMApp.Product.Printing.PrintTiming = PrintTiming.Start
    Property PrintTiming() As NMApp.Product.Printing.PrintTiming
        Get
            Return _PrintTiming
        End Get
        Set(value As NMApp.Product.Printing.PrintTiming)
            _PrintTiming = value
        End Set
    End Property

    Private _SiteName As String = ""
    Property SiteName() As String
        Get
            Return _SiteName
        End Get
        Set(value As String)
            _SiteName = value
        End Set
    End Property


    Private _LastClearTime As DateTime = GPI.Dates.Standard.EMPTYDATE
    Public Property LastClearTime() As DateTime
        Get
            Return _LastClearTime

        End Get
        Set(ByVal Value As DateTime)
            _LastClearTime = Value

        End Set

    End Property

    ''' <summary>
    ''' Clear period in minutes; the default of 1440 is one clear per day, and 0 is read as no
    ''' clears by MemberClearsPerDay.
    ''' </summary>
    Private _MembClearMinutes As Integer = 1440
    Public Property MembClearMinutes() As Integer
        Get

            Return _MembClearMinutes
        End Get
        Set(value As Integer)
            _MembClearMinutes = value
        End Set
    End Property


    ''' <summary>
    ''' Defaults give 09:00 opening and 03:00 closing, a window that runs past midnight; only
    ''' TimeOfDay is used by the checks.
    ''' </summary>
    Public Property TimeSiteOpen As DateTime = EMPTYDATE + New TimeSpan(9, 0, 0)
    Public Property TimeSiteClosed As DateTime = EMPTYDATE + New TimeSpan(3, 0, 0)
    Public Property MapFileDirectory As String
    Public Property ServiceLogFilePath As String
    Private _ImagePath As String = "ImagePath"
    Public Property ImagePath() As String
        Get
            Return _ImagePath
        End Get
        Set(value As String)
            _ImagePath = value
        End Set
    End Property


    ''' <summary>
    ''' Only the time of day is kept, always placed on the EMPTYDATE date in both getter and setter.
    ''' </summary>
    Private _TimeMemberClear As DateTime = EMPTYDATE
    Public Property TimeMemberClear() As DateTime
        Get
            Return EMPTYDATE + _TimeMemberClear.TimeOfDay
        End Get
        Set(ByVal Value As DateTime)
            _TimeMemberClear = EMPTYDATE + Value.TimeOfDay
        End Set
    End Property

    Private _ClearedToday As Boolean
    Public Property ClearedToday() As Boolean
        Get
            Return _ClearedToday
        End Get
        Set(ByVal Value As Boolean)
            _ClearedToday = Value
        End Set

    End Property

    Shared ReadOnly Property DB As SiteInfoSv
        Get
            Return SiteInfoSv.Inst
        End Get

    End Property

    ''' <summary>
    ''' Integer division through "/" produces a Double rounded back to Integer: 90 minutes gives 16
    ''' per day, 500 gives 2.88, read as 3. Setting 7 stores 205.71 rounded to 206 minutes. The
    ''' change notice names MemberClearPeriodString because that text derives from the same field.
    ''' </summary>
    Public Property MemberClearsPerDay As Integer
        Get
            If Not (_MembClearMinutes = 0) Then
                Return 1440 / _MembClearMinutes

            Else
                Return 0

            End If

        End Get
        Set(value As Integer)
            If Not (value = 0) Then
                _MembClearMinutes = 1440 / value
            Else
                _MembClearMinutes = 0

            End If
            OnValueChanged("MemberClearPeriodString")
        End Set
    End Property

    ''' <summary>
    ''' Minutes left after whole hours: 90 reads as 30, and setting 45 keeps the hour and stores
    ''' 105.
    ''' </summary>
    Public Property MemberclearTimeMinutPart As Integer
        Get
            Dim hrpart As Integer = _MembClearMinutes \ 60
            Return _MembClearMinutes - (hrpart * 60)
        End Get
        Set(value As Integer)
            Dim hrpart As Integer = _MembClearMinutes \ 60
            _MembClearMinutes = hrpart * 60 + value
        End Set
    End Property

    ''' <summary>
    ''' Setting 2 while the minute part is 30 stores 150; the old hour part is discarded.
    ''' </summary>
    Public Property MemberClearTimeHourPart As Integer
        Get
            Dim hrpart As Integer = _MembClearMinutes \ 60

            Return hrpart
        End Get
        Set(value As Integer)
            _MembClearMinutes = value * 60 + MemberclearTimeMinutPart
        End Set
    End Property

    ''' <summary>
    ''' With open before close the time must lie strictly between them; otherwise it must be after
    ''' opening or before closing. With the defaults, 23:00 and 02:00 are open, 05:00 is not, and
    ''' exact boundary times return False.
    ''' </summary>
    Public Function IsinOpenTime(dtnow As DateTime)
        If TimeSiteOpen.TimeOfDay < TimeSiteClosed.TimeOfDay Then
            If (dtnow.TimeOfDay > TimeSiteOpen.TimeOfDay) Then
                If (dtnow.TimeOfDay < TimeSiteClosed.TimeOfDay) Then
                    Return True

                End If
            End If

        Else
            If (dtnow.TimeOfDay > TimeSiteOpen.TimeOfDay) Then
                Return True

            End If
            If (dtnow.TimeOfDay < TimeSiteClosed.TimeOfDay) Then
                Return True

            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' With open before close only times after closing count, so 08:00 with hours 09:00 to 17:00
    ''' returns False. With a window past midnight, times strictly between closing and opening
    ''' count: 05:00 with the defaults returns True.
    ''' </summary>
    Public Function IsCloseTime(dtnow As DateTime)
        If TimeSiteOpen.TimeOfDay < TimeSiteClosed.TimeOfDay Then
            If dtnow.TimeOfDay > TimeSiteClosed.TimeOfDay Then
                Return True

            End If
        Else

            If (dtnow.TimeOfDay < TimeSiteOpen.TimeOfDay) Then
                If (dtnow.TimeOfDay > TimeSiteClosed.TimeOfDay) Then
                    Return True

                End If


            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Default indexed property: an EMPTYDATE LastClearTime is always due; otherwise due strictly
    ''' after LastClearTime plus the period, so 06:00 with 1440 minutes is due after 06:00 the next
    ''' day.
    ''' </summary>
    Default Public ReadOnly Property IsPastMemberClearTime(dtNow As DateTime) As Boolean
        Get
            If _LastClearTime = EMPTYDATE Then Return True
            Dim ts As TimeSpan = New TimeSpan(MemberClearTimeHourPart, MemberclearTimeMinutPart, 0)

            If dtNow > _LastClearTime + ts Then
                Return True
            End If
            Return False

        End Get
    End Property
    Public ReadOnly Property MemberClearPeriod As TimeSpan
        Get
            Return New TimeSpan(MemberClearTimeHourPart, MemberclearTimeMinutPart, 0)
        End Get
    End Property
    ''' <summary>
    ''' With 720 minutes this reads "every 12 hours " with a trailing space.
    ''' </summary>
    Public ReadOnly Property MemberClearPeriodString As String
        Get
            Dim timespn As TimeSpan = MemberClearPeriod
            Return "every " & GetTimeSpanString(timespn)

        End Get

    End Property

    ''' <summary>
    ''' A clear period of exactly one per day short-circuits to "day once", whatever ts is.
    ''' Otherwise each nonzero part is added with an "s" when above 1 and a trailing space, so 90
    ''' minutes gives "1 hour 30 minutes " and a zero span gives "".
    ''' </summary>
    Public Function GetTimeSpanString(ts As TimeSpan) As String
        If MemberClearsPerDay = 1 Then
            Return "day once"
        End If
        Dim sret As String = ""
        If ts.Days > 0 Then
            sret = ts.Days & " day"
            If ts.Days > 1 Then
                sret &= "s"
            End If
            sret &= " "
        End If
        If ts.Hours > 0 Then
            sret &= ts.Hours & " hour"
            If ts.Hours > 1 Then
                sret &= "s"
            End If
            sret &= " "
        End If

        If ts.Minutes > 0 Then
            sret &= ts.Minutes & " minute"
            If ts.Minutes > 1 Then
                sret &= "s"
            End If
            sret &= " "
        End If
        If ts.Seconds > 0 Then
            sret &= ts.Seconds & " second"
            If ts.Seconds > 1 Then
                sret &= "s"
            End If
        End If

        Return sret
    End Function

    Public Shared ReadOnly Property Srv As SiteInfoSv
        Get
            Return SiteInfoSv.Inst
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    ''' <summary>
    ''' Saves only the column named by sprop, normally a string from Prop such as
    ''' Prop.LastClearTime.
    ''' </summary>
    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
End Class

End Namespace
