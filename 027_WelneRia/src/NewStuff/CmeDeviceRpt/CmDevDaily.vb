' Rolls successive count records into one row per calendar day. The first record supplies the
' zone, device and date, and later records are summed into running entry and exit totals.
' ShouldCreateNew reports when a record falls on another day, so the totals stay per-day only if a
' new instance is started at that point instead of calling Add.
Imports DAL.OBJ

Namespace NewStuff.CmeDeviceRpt
Public Class CmDevDaily
    Implements CountmeDeviceCSVBuilder.ICSVStringGetter
    Private _cm As CmeCountDirect
    Private _entries, _exits As Long
    ''' <summary>
    ''' Totals start from this record's counts, so passing the same record to Add afterwards would
    ''' count it twice.
    ''' </summary>
    Public Sub New(cmd As CmeCountDirect)
        _cm = cmd
        _entries = cmd.Entries
        _exits = cmd.Exits
    End Sub
    Public Function ShouldCreateNew(cmd As CmeCountDirect) As Boolean
        ' Only the date parts are compared, so 08:00 and 23:59 on the same day give False.
        If _cm.curtime.Date <> cmd.curtime.Date Then
            Return True
        End If
        Return False
    End Function
    Public Sub Add(cmd As CmeCountDirect)
        _entries += cmd.Entries
        _exits += cmd.Exits
    End Sub
    Public ReadOnly Property curtime As Date
        Get
            Return _cm.curtime.Date
        End Get
    End Property
    ''' <summary>
    ''' The Long total is narrowed to Integer here, and a total beyond the Integer range raises an
    ''' overflow on read.
    ''' </summary>
    Public ReadOnly Property Entries As Integer
        Get
            Return _entries
        End Get
    End Property
    Public ReadOnly Property Exits As Integer
        Get
            Return _exits
        End Get
    End Property

    Public ReadOnly Property ZoneName As String
        Get
            Return _cm.ZoneName
        End Get
    End Property
    Public ReadOnly Property DeviceName As String
        Get
            Return _cm.DeviceName
        End Get
    End Property

    Public ReadOnly Property CSVString As String Implements CountmeDeviceCSVBuilder.ICSVStringGetter.CSVString
        Get

            ' Fields are joined with commas and no quoting, in the order zone, device, long date,
            ' entries, exits.
            Return _cm.ZoneName & "," & _cm.DeviceName & "," & Format(curtime, GPI.Dates.Standard.AusLongDate) & "," & Entries & "," & Exits

        End Get
    End Property
    ''' <summary>
    ''' Always False, so the CSV builder writes every daily row, even one with zero totals.
    ''' </summary>
    Public ReadOnly Property ShouldRemove As Boolean Implements CountmeDeviceCSVBuilder.ICSVStringGetter.ShouldRemove
        Get
            Return False
        End Get
    End Property
End Class

End Namespace
