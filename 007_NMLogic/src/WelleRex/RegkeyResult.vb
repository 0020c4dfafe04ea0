' Holds a registration key's fields as raw strings, with a typed copy in the nested resultValues,
' plus the latest error message. resultValues works out the expiry date as DateStart plus
' numberofmonths months, and treats 999 months as a key that never expires. GetRegResult checks,
' in order, the never-expiring case, backdating, the grace period after expiry and the warning
' window before expiry.
Imports NMDAL2
Imports NMApp
Imports System.IO
Imports NMLogic.WelleRex.TecCreate
Imports NMLogic.WelleRex.TecCreate.TimeHandler
Imports GPI.Dates.Standard

Namespace WelleRex
Public Class RegkeyResult

    Public Property computModel As String
    Public Property GracePeriod As String
    Public Property DateStartStr As String
    Public Property numberofmonths As String
    Public Property RegNumber As String
    Public Property SiteName As String

    Private _sError As String = ""
    Public ReadOnly Property sError As String
        Get
            Return _sError
        End Get
    End Property

    Public ReadOnly Property IsOk As Boolean
        Get
            Return sError = ""
        End Get
    End Property

    ''' <summary>
    ''' Empty strings are ignored, so a recorded error is never cleared, and each non-empty message
    ''' replaces the one before it.
    ''' </summary>
    Public Sub SetError(serr As String)
        If serr <> "" Then
            _sError = serr
        End If
    End Sub


    ''' <summary>
    ''' Constructed with Me so the values keep a link to their owning result; IsForever reads
    ''' through this instance.
    ''' </summary>
    Private _resultvalues As New resultValues(Me)
    Public ReadOnly Property Values As resultValues
        Get
            Return _resultvalues
        End Get
    End Property
    Public ReadOnly Property IsForever As Boolean
        Get
            If _resultvalues IsNot Nothing Then
                Return _resultvalues.IsForever
            End If
            Return False
        End Get

    End Property

    Public Class resultValues
        Public Sub New()

        End Sub
        Public Sub New(parent As RegkeyResult)
            Me.parent = parent
        End Sub
        Public parent As RegkeyResult

        ''' <summary>
        ''' The value 999 is the never-expires marker checked by IsForever and ExpiryDatestr.
        ''' </summary>
        Public Property numberofmonths As Int32
        Public Property RegNumber As Int32
        Public Property Graceperiod As Int32
        Public Property siteshort As String
        Public Property computermodel As String
        Public Property DateStart As Date = EMPTYDATE

        Public ReadOnly Property IsForever As Boolean
            Get
                Return numberofmonths = 999
            End Get
        End Property

        ''' <summary>
        ''' For example, DateStart 1 Jan with 12 months expires 1 Jan next year; with Graceperiod 14
        ''' and regwarningdays 30, 20 Dec gives NotifyWarning, 10 Jan gives NotifyFailure and 20 Jan
        ''' gives Rejection.
        ''' </summary>
        Public Function GetRegResult(tsnew As Timestuff, regwarningdays As Int16, dtnow As DateTime) As RegistrationResult
            If IsForever Then
                Return RegistrationResult.OK
            End If
            Dim expirydate = DateAdd(DateInterval.Month, numberofmonths, DateStart)
            'reject if the previous file date lies more than 21 days before now
            Dim bSuccess As Boolean
            ' Backdating is measured against dtnow, while the expiry checks below use
            ' tsnew.dtCurrent; a previous file date more than 21 days old rejects the key before
            ' expiry is looked at.
            Dim previous = tsnew.PreviousFiledate(bSuccess)
            If bSuccess Then
                Dim apptotal As TimeSpan = New TimeSpan(21, 0, 0, 0)
                If previous < dtnow - apptotal Then Return RegistrationResult.backdateingRejection
            End If
            If tsnew.dtCurrent > expirydate Then
                If tsnew.dtCurrent > DateAdd(DateInterval.Day, Graceperiod, expirydate) Then
                    Return RegistrationResult.Rejection
                End If
                Return RegistrationResult.NotifyFailure
            ElseIf tsnew.dtCurrent > DateAdd(DateInterval.Day, -regwarningdays, expirydate) Then
                Return RegistrationResult.NotifyWarning

            End If
            Return RegistrationResult.OK

        End Function

        ''' <summary>
        ''' CInt rounds the fractional day count to the nearest whole number and goes negative once
        ''' expired; unlike ExpiryDatestr this makes no IsForever exception.
        ''' </summary>
        Public ReadOnly Property DaystoExpiry(tsnew As Timestuff) As Int32
            Get
                Dim expirydate = DateAdd(DateInterval.Month, numberofmonths, DateStart)
                Dim datediff As TimeSpan = expirydate - tsnew.dtCurrent
                Return CInt(datediff.TotalDays)
            End Get

        End Property
        Public ReadOnly Property ExpiryDate As DateTime
            Get
                Return DateAdd(DateInterval.Month, numberofmonths, DateStart)
            End Get

        End Property
        Public ReadOnly Property ExpiryDatestr As String
            Get
                If IsForever Then
                    Return "Never"
                End If
                Return GetAusShortDate(ExpiryDate)

            End Get
        End Property
        Public ReadOnly Property DatStartStr As String
            Get
                Return GetAusShortDate(DateStart)
            End Get
        End Property
        ''' <summary>
        ''' Keeps only the digit characters, so "12a3" yields 123 and "-5" yields 5; input with no
        ''' digits returns -1 and sets serr to "Invalid " plus sprop.
        ''' </summary>
        Private Function GetFilledValue(ByVal str As String, ByVal valfil As String, ByRef serr As String, sprop As String) As Int32
            Dim ordpoint = ""
            For idx = 0 To str.Length - 1
                If IsNumeric(str(idx)) Then
                    ordpoint = ordpoint & CStr(str(idx))
                End If
            Next
            If IsNumeric(ordpoint) Then
                Return CInt(ordpoint)
            Else
                serr = "Invalid " & sprop
            End If
            Return -1

        End Function
    End Class

End Class
End Namespace
