' Maps one row of the Breaks table, keyed by Break_ID, to a named break with a length and a
' warning lead time, both held as TimeSpans. The seconds-based column properties and the hour,
' minute and second convenience properties all read and rebuild those two spans. IsBreakOver and
' ShouldWarn compare a supplied start time and current time against the spans. The message
' functions turn the same name and spans into alert text. Prop supplies the column-name strings,
' and DB returns the shared BreakSv service.
Imports GPI.Extensions
Imports SQLLib
Imports DAL.Serv
Imports GPI.Dates
Imports DAL.Interfaces
Namespace OBJ
Public Class Break
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject


    ''' <summary>
    ''' Shared list of column names, created on the first read of Prop and reused by every later
    ''' read; DisplayField takes its BreakName string from here.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase

        Public BreakName As String = "BreakName"
        Public BreakTimeSeconds As String = "BreakTimeSeconds"
        Public WarningTimeTotSec As String = "WarningTimeTotSec"
    End Class

#Region "SQLObject Implemntation"

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "Breaks"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "Break_ID"
        End Get
    End Property
#End Region

#Region "Properties"


    Protected _BreakName As String
    ''' <summary>
    ''' DisplayName and BreakName share _BreakName; BreakName's setter goes through DisplayName, so
    ''' an override of DisplayName sees every write.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _BreakName
        End Get
        Set(value As String)
            _BreakName = value
        End Set
    End Property
    ''' <summary>Column BreakName of the table; the same value as DisplayName.</summary>
    Public Property BreakName As String
        Get
            Return _BreakName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property

    Protected _BreakTimeSeconds As Integer

    ''' <summary>
    ''' Break length; BreakTimeSeconds, Hours, Minutes, Seconds, the over/warn checks and
    ''' BreakStartMessage all use this one span.
    ''' </summary>
    Private _Ts As New TimeSpan
    Public ReadOnly Property BreakTimeSpan As TimeSpan
        Get
            Return _Ts
        End Get
    End Property

    ''' <summary>
    ''' The setter splits the total into hours, minutes and seconds for the TimeSpan constructor:
    ''' 3725 gives 1 h 2 min 5 s, and the getter returns 3725 again from TotalSeconds.
    ''' </summary>
    Public Overridable Property BreakTimeSeconds() As Integer
        Get
            Return _Ts.TotalSeconds
        End Get
        Set(value As Integer)

            Dim hr As Integer = value \ 3600
            value -= (hr * 3600)
            Dim min As Integer = value \ 60
            value -= (min * 60)
            _Ts = New TimeSpan(hr, min, value)
        End Set
    End Property

    ''' <summary>
    ''' Warning lead time, counted back from the end of the break, and set either in total seconds
    ''' or through the minute and second parts.
    ''' </summary>
    Private _TsWarning As New TimeSpan
    Public Property WarningTimeTotSec As Integer
        Get
            Return _TsWarning.TotalSeconds
        End Get
        Set(value As Integer)
            Dim min As Integer = value \ 60
            value -= (min * 60)
            _TsWarning = New TimeSpan(0, min, value)
        End Set
    End Property


#End Region
#Region "Shared Properties"
    ''' <summary>
    ''' Shared service instance for loading and saving Break rows.
    ''' </summary>
    Public Shared ReadOnly Property DB As BreakSv
        Get
            Return BreakSv.Inst
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Looks the name up by the runtime type, so a subclass gets its own entry.
    ''' </summary>
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return NMApp.ObjectNames.GetName(Me.GetType)
        End Get
    End Property

    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Break.Prop.BreakName
        End Get
    End Property

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub

#Region "Convenience Members"
    ''' <summary>
    ''' Each part setter rebuilds _Ts from the other two parts; Hours is the hour component only, so
    ''' whole days in the span are dropped, and a value such as Seconds = 90 carries into the
    ''' minutes.
    ''' </summary>
    Public Property Seconds As Integer
        Get
            Return _Ts.Seconds
        End Get
        Set(value As Integer)
            _Ts = New TimeSpan(_Ts.Hours, _Ts.Minutes, value)
        End Set
    End Property
    Public Property Minutes As Integer
        Get
            Return _Ts.Minutes
        End Get
        Set(value As Integer)
            _Ts = New TimeSpan(_Ts.Hours, value, _Ts.Seconds)
        End Set
    End Property
    Public Property Hours As Integer
        Get
            Return _Ts.Hours
        End Get
        Set(value As Integer)
            _Ts = New TimeSpan(value, _Ts.Minutes, _Ts.Seconds)
        End Set
    End Property

    ''' <summary>
    '''  0 -   59
    ''' </summary>
    Public Property WarningTimeMinutes As Integer
        Get
            Return _TsWarning.Minutes
        End Get
        Set(value As Integer)
            ' Keeps the hours and seconds of _TsWarning; a value outside the range in the summary
            ' carries over through TimeSpan normalization.
            _TsWarning = New TimeSpan(_TsWarning.Hours, value, _TsWarning.Seconds)
        End Set
    End Property

    ''' <summary>
    '''  0 -   59
    ''' </summary>
    Public Property WarningTimeSeconds As Integer
        Get
            Return _TsWarning.Seconds
        End Get
        Set(value As Integer)
            _TsWarning = New TimeSpan(_TsWarning.Hours, _TsWarning.Minutes, value)
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property: True once dt reaches breakStart plus the break length, the exact
    ''' end instant included; for a 15-minute break from 10:00, 10:14:59 gives False and 10:15 gives
    ''' True.
    ''' </summary>
    Default Public ReadOnly Property IsBreakOver(breakStart As DateTime, dt As DateTime) As Boolean
        Get
            If dt < breakStart + _Ts Then
                Return False
            Else
                Return True

            End If

        End Get
    End Property
    ''' <summary>
    ''' True from the lead time before the end onward, and still True after the break is over: a
    ''' 15-minute break from 10:00 with a 2-minute warning warns from 10:13.
    ''' </summary>
    Public ReadOnly Property ShouldWarn(breakStart As DateTime, dtnow As DateTime) As Boolean
        Get

            If dtnow < breakStart + _Ts - _TsWarning Then
                Return False
            Else
                Return True

            End If
        End Get
    End Property

#End Region
#Region "Messages"

    ''' <summary>
    ''' Joins the reallocation text that cm builds with Builder and the start message, with one
    ''' space between them.
    ''' </summary>
    Public Function ReallocateCallSendToBreakMessage(cm As CurrentMessage, Builder As IMessageBuilder) As String
        Dim sAlert As String
        sAlert = cm.GetReallocateMessage(Builder) & " " & BreakStartMessage()

        ReallocateCallSendToBreakMessage = sAlert

    End Function
    Public Function BreakStartMessage() As String
        Return _BreakName & " to commence now for " & NMApp.Formatting.Message.GetTimeSpanString(_Ts)
    End Function
    Public Function BreakfinishMessage() As String
        Return _BreakName & " is over "
    End Function
    ''' <summary>
    ''' Builds the text from _TsWarning alone; totMin counts whole minutes including any hours, so
    ''' 150 seconds gives "will finish in 2 minutes and 30 seconds", 45 seconds gives "0 minutes and
    ''' 45 seconds", and a zero warning gives the over text.
    ''' </summary>
    Public Function BreakWarningMessage(breakStart As DateTime) As String
        Dim ts As TimeSpan = _TsWarning
        Dim totMin As Integer = CInt(Math.Truncate(ts.TotalMinutes))
        If (totMin = 0) And (ts.Seconds = 0) Then
            Return _BreakName & " is over "
        End If


        Dim smin, ssec As String
        If totMin = 1 Then
            smin = totMin & " minute"
        Else
            smin = totMin & " minutes"
        End If

        If ts.Seconds = 0 Then
            ssec = ""
        ElseIf ts.Seconds = 1 Then
            ssec = "1 second"
        Else
            ssec = ts.Seconds & " seconds"
        End If


        If Not ssec = "" Then
            Return _BreakName & " will finish in " & smin & " and " & ssec

        Else
            Return _BreakName & " will finish in " & smin

        End If
    End Function


#End Region
End Class
End Namespace
