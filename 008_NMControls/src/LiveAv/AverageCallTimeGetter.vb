' Computes the mean handling time of current messages, through one shared instance from Inst.
' GetAverageTimes reads messages received within the Ats window, filters them, and returns the
' mean through its ByRef argument, also keeping it in _lastaverage. Setting AveragePeriod saves
' the window to a binary file, and Deserialise restores it.
Imports NMLogic.Client.CurrentMessageGetter3


Namespace LiveAv
Public Class AveragecallTimeGetter
    Private Shared _inst As AveragecallTimeGetter
    Public Property UpdateTimeMS As Integer = 2000
    Private _lastTime As Date = GPI.Dates.Standard.EMPTYDATE

    Public Shared ReadOnly Property Inst As AveragecallTimeGetter
        Get
            If _inst Is Nothing Then
                _inst = New AveragecallTimeGetter
            End If
            Return _inst
        End Get
    End Property

    Public Sub GetAverageTimes(filter As IFilter, ByRef _average As TimeSpan)
        If _lastTime.AddMilliseconds(UpdateTimeMS) < Now Then
            Dim avgTime As Long
            ' The window starts at Now minus Ats, so the default reads only messages received in
            ' the last 30 minutes, limited to the filter's zones.
            Dim msgs As List(Of DAL.OBJ.MessageData) = DAL.OBJ.MessageData.DB.GetCurrentMessages(Now - Ats, filter.Zonelist)
            msgs = filter.FilterByevent(msgs)

            If msgs.Count > 0 Then
                Dim total As Long
                For Each msg As DAL.OBJ.MessageData In msgs
                    Dim TIme As Date
                    ' Messages with no finalised time, marked by EMPTYDATE, are timed up to now.
                    If msg.TimeFinalised = GPI.Dates.Standard.EMPTYDATE Then
                        TIme = Now
                    Else
                        TIme = msg.TimeFinalised
                    End If
                    Dim duration As TimeSpan = TIme - msg.Time_Received
                    total += duration.Ticks
                Next
                ' Mean in ticks, so durations of 2 and 4 minutes give 3 minutes.
                avgTime = CLng(total / msgs.Count)
            Else
                ' With no messages the result is a zero TimeSpan rather than a division by zero.
                avgTime = 0

            End If
            _average = New TimeSpan(avgTime)
            _lastaverage = New TimeSpan(avgTime)
        Else
            _average = _lastaverage
        End If
    End Sub

    Private _lastaverage As TimeSpan

    Public Property Ats As New TimeSpan(0, 30, 0)

    Private FILENAME As String = "LiveAverage.dat"
    Private _ser As New CR.Serialisation.BinarySerialiser("LiveAverage.dat")

    Public Property AveragePeriod As LiveAverageFuncs.LivePeriod
        Get
            ' Only Hours and Minutes are carried, so days and seconds of Ats are dropped.
            Return New LiveAverageFuncs.LivePeriod(Ats.Hours, Ats.Minutes)
        End Get
        Set(value As LiveAverageFuncs.LivePeriod)
            Me.Ats = New TimeSpan(value.Hours, value.Minutes, 0)
            Serialise()
        End Set
    End Property

    Private Sub Serialise()
        _ser.Serialise(Me.AveragePeriod)
    End Sub

    Public Sub Deserialise()
        Dim newperiod As LiveAverageFuncs.LivePeriod = _ser.DeSerialise(Of LiveAverageFuncs.LivePeriod)()
        If newperiod IsNot Nothing Then
            ' The setter writes the period back to the file; a Nothing result keeps the current
            ' Ats.
            Me.AveragePeriod = newperiod
        End If
    End Sub

End Class
End Namespace
