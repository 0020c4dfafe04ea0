Namespace Serv
Public Class CustomerSv
    Inherits NMService(Of OBJ.Customer)

    Private Shared _inst As CustomerSv
    Private prop As OBJ.Customer.XProp = OBJ.Customer.Prop

    Public Shared ReadOnly Property Inst As CustomerSv
        Get
            If _inst Is Nothing Then _inst = New CustomerSv
            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    ''' <summary>
    ''' An outer join rather than an inner one, so customers without a member group still appear in
    ''' the results.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.MemberGroup_Parent)
        End With
    End Sub
    ''' <summary>
    ''' Lists all customers from a query with no filters.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.Customer)
        Dim obj As New OBJ.Customer
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        Return GetListFromQuery(obj.SqlData())
    End Function
    ''' <summary>
    ''' Returns the customer only while BirthDayNotified is false, so once the flag is set this
    ''' lookup yields whatever GetOne gives for no match. The outer join mirrors the one in
    ''' AddToGetAll.
    ''' </summary>
    Public Function GetOneBYIDNotNotified(memberid As String) As OBJ.Customer
        Dim obj As New OBJ.Customer
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            .OuterJoin(prop.MemberGroup_Parent)
            .Where(prop.MemberId, memberid)
            .Where(prop.BirthDayNotified, False)

        End With
        Return GetOne(obj.SqlData)
    End Function
    ''' <summary>
    ''' Persists only the notification flag and its reverse date, which is the pair that
    ''' ClearBithdayNotified later resets.
    ''' </summary>
    Public Sub UpdateBirthdayNotified(cust As OBJ.Customer)
        SaveObjectTwoProperties(cust, prop.BirthDayNotified, prop.NotifyReverseDate)
    End Sub


    ''' <summary>
    ''' A single UPDATE clears the flag for every customer whose NotifyReverseDate is strictly
    ''' before dtnow. For example, with dtnow at 12:00, a row reversing at 11:59 is reset and one at
    ''' 12:00 is kept. The date then returns to the empty-date marker.
    ''' </summary>
    Public Sub ClearBithdayNotified(dtnow As DateTime)
        Dim obc As New OBJ.Customer
        With obc.SqlData
            .Where(prop.BirthDayNotified, True)
            .WhereLess(prop.NotifyReverseDate, dtnow)
            .AddUpdate(prop.BirthDayNotified, False)
            .AddUpdate(prop.NotifyReverseDate, GPI.Dates.Standard.EMPTYDATE)
            PerformActionQuery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.UPDATE)
        End With
    End Sub

    ''' <summary>
    ''' Replaces NULLs with defaults (false for the flag, the empty-date marker for the date) so
    ''' that the = False and less-than filters elsewhere in this class can match these rows, since
    ''' NULL never compares equal or less.
    ''' </summary>
    Public Sub UpdateAllNullCustomers()
        Dim obc As New OBJ.Customer
        With obc.SqlData
            .AddUpdate(prop.BirthDayNotified, False)
            .Where(prop.BirthDayNotified & " is null")
            PerformActionQuery(obc.SqlData(), SQLLib.SqlObject.JoinInfo.queryTypes.UPDATE)
        End With
        ' A fresh object makes the second UPDATE start from a new query instead of one that
        ' already holds the first statement's set and where clauses.
        obc = New OBJ.Customer
        With obc.SqlData
            .AddUpdate(prop.NotifyReverseDate, GPI.Dates.Standard.EMPTYDATE)
            .Where(prop.NotifyReverseDate & " is null")
            PerformActionQuery(obc.SqlData(), SQLLib.SqlObject.JoinInfo.queryTypes.UPDATE)
        End With
    End Sub

End Class
End Namespace
