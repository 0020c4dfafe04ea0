Namespace Archiving
    ''' <summary>
    ''' One segment of a report range: the live MessageDatas table, or one archive table, with the
    ''' part of the range it holds.
    ''' </summary>
    Public Class ArchTableData
        Public ReadOnly Property TableName As String
        Public ReadOnly Property StartDate As Date
        Public ReadOnly Property EndDate As Date

        ''' <summary>
        ''' A segment of the live table.
        ''' </summary>
        Public Sub New(startDate As Date, endDate As Date)
            Me.New("MessageDatas", startDate, endDate)
            IsCurrent = True
        End Sub

        Public Sub New(tableName As String, startDate As Date, endDate As Date)
            Me.TableName = tableName
            Me.StartDate = startDate
            Me.EndDate = endDate
        End Sub

        ''' <summary>
        ''' True for the live table, False for an archive table.
        ''' </summary>
        Public ReadOnly Property IsCurrent As Boolean
    End Class

    ''' <summary>
    ''' Archiving dates.
    ''' </summary>
    Public Class Archiver
        ''' <summary>
        ''' The first day of dtnow's month. Archive tables cover the months before it, and the live
        ''' table holds the rest.
        ''' </summary>
        Public Shared Function GetFirstArchivingDate(dtnow As Date) As Date
            Return New Date(dtnow.Year, dtnow.Month, 1)
        End Function
    End Class
End Namespace
