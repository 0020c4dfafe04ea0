' Represents one report time window for a device: it collects the count records whose times fall
' inside the window and totals their in and out numbers each time they are read. A window is made
' either from a single record, with no end time, or from a start time, a length and an index,
' which places consecutive windows end to end. AddIfinperiod marks each accepted record through
' ShouldAdd so the list builder stops offering that record to later windows. An empty window
' reports ShouldRemove, so the CSV output skips it.
Imports NMApp.Reports
Imports DAL.OBJ

Namespace NewStuff.CmeDeviceRpt
Public Class CmDevSummary
    Implements CountmeDeviceCSVBuilder.ICSVStringGetter
    Private _lst As New List(Of CmeCountDirect)
    Private _starttime As Date
    Private _endTime As Date
    Private _index As Integer
    Private _device As CMeDevice

    ''' <summary>
    ''' Used when no interval is set: the window holds just this record and starts at its time.
    ''' _endTime keeps the default Date value, so AddIfinperiod would turn every further record
    ''' away.
    ''' </summary>
    Public Sub New(cmd As CmeCountDirect, index As Integer, device As CMeDevice)
        _starttime = cmd.curtime
        _lst.Add(cmd)
        _device = device
        _index = index
    End Sub

    Public Sub New(starttime As Date, minutes As Integer, index As Integer, device As CMeDevice)
        ' For example, a start of 09:00, 15 minutes and index 2 give a window from 09:30 up to
        ' 09:45.
        _starttime = starttime.AddMinutes(minutes * index)
        _endTime = _starttime.AddMinutes(minutes)
        _device = device
        _index = index
    End Sub


    ''' <summary>
    ''' The window is half-open: a record exactly at the end time belongs to the next window.
    ''' </summary>
    Public Sub AddIfinperiod(cmd As CmeCountDirect)

        If cmd.curtime < _starttime Then
            Return
        End If
        If cmd.curtime >= _endTime Then
            Return
        End If
        _lst.Add(cmd)
        ' BuildSummary reads this flag to stop trying later windows for the record.
        cmd.ShouldAdd = True
    End Sub

    Friend ReadOnly Property Index As Integer
        Get
            Return _index
        End Get
    End Property
    Public ReadOnly Property curtime As Date
        Get
            Return _starttime
        End Get
    End Property
    ''' <summary>
    ''' The total is summed from innum on every read, and an empty window gives 0.
    ''' </summary>
    Public ReadOnly Property Entries As Integer
        Get
            Dim total As Integer
            For Each cmd In _lst
                total += cmd.innum
            Next
            Return total
        End Get
    End Property
    Public ReadOnly Property Exits As Integer
        Get
            Dim total As Integer
            For Each cmd In _lst
                total += cmd.outnum
            Next
            Return total
        End Get
    End Property

    Friend ReadOnly Property EndTime As Date
        Get
            Return _endTime
        End Get
    End Property
    Public ReadOnly Property ShouldRemove As Boolean Implements CountmeDeviceCSVBuilder.ICSVStringGetter.ShouldRemove
        Get
            ' The CSV builder skips windows with no records, and BuildSummary trims them at the
            ' two ends of the list.
            Return _lst.Count = 0
        End Get
    End Property
    Public ReadOnly Property CSVString As String Implements CountmeDeviceCSVBuilder.ICSVStringGetter.CSVString
        Get
            If _lst.Count > 0 Then
                ' Names come from the first record here, while ZoneName and DeviceName prefer the
                ' device. An empty window yields an empty line.
                Return _lst(0).ZoneName & "," & _lst(0).DeviceName & "," & Format(curtime, GPI.Dates.Standard.AusLongDate) & "," & Entries & "," & Exits
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property ZoneName As String
        Get
            ' The device's name wins over the record's name when a device was given.
            If _device IsNot Nothing Then
                Return _device.ZoneName
            End If
            If _lst.Count > 0 Then
                Return _lst(0).ZoneName
            End If
            Return ""
        End Get
    End Property
    Public ReadOnly Property DeviceName As String
        Get
            If _device IsNot Nothing Then
                Return _device.DeviceName
            End If
            If _lst.Count > 0 Then
                Return _lst(0).DeviceName
            End If
            Return ""
        End Get
    End Property

End Class

End Namespace
