' Lazily created single service for customers that also manages the birthday-notified flag. A
' customer is found only while the flag is false. Marking one notified saves the flag and a
' reverse date together. A later bulk update clears both once that date has passed, and null
' columns are first set to false or the empty date so these equality filters match.
Imports DAL.OBJ
Namespace Serv
''' <summary>
''' Singleton class to access data for the Customer class (OBJ.Customer)
''' </summary>
Public Class CustomerServices
    Inherits NMService(Of OBJ.Customer)

    Private Shared _inst As CustomerServices
    Private prop As OBJ.Customer.lProp

    Public Shared ReadOnly Property Inst As CustomerServices
        Get
            If _inst Is Nothing Then _inst = New CustomerServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.Customer.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.MemberGroup_Parent)
        End With
    End Sub

    Public Function SampleFunction() As List(Of OBJ.Customer)
        Dim ug As New OBJ.Customer
        ug.SqlData()
        Return GetListFromQuery(ug.SqlData)

    End Function

    ''' <summary>
    ''' The outer join still finds a customer that has no member group. Returns nothing once the
    ''' flag is already true.
    ''' </summary>
    Public Function GetOneBYIDNotNotified(ByVal memberid As String) As OBJ.Customer
        Dim words As New OBJ.Customer

        Dim sdt = words.SqlData
        sdt.OuterJoin(prop.MemberGroup_Parent)
        sdt.Where(prop.MemberId, memberid)
        sdt.Where(prop.BirthDayNotified, False)
        Return GetOne(words.SqlData)

    End Function

    ''' <summary>
    ''' Writes only these two columns, so other fields on cust are not saved.
    ''' </summary>
    Public Sub UpdateBirthdayNotified(ByVal cust As OBJ.Customer)

        SaveObjectTwoProperties(cust, prop.BirthDayNotified, prop.NotifyReverseDate)

    End Sub

    ''' <summary>
    ''' Runs as a single UPDATE. The comparison is strict less-than, so a row whose reverse date
    ''' equals dtnow keeps its flag until a later run.
    ''' </summary>
    Public Sub ClearBithdayNotified(ByVal dtnow As Date)
        Dim CustomerWhere As New OBJ.Customer
        Dim sdt = CustomerWhere.SqlData

        sdt.Where(prop.BirthDayNotified, True)
        sdt.WhereLess(prop.NotifyReverseDate, dtnow)
        sdt.AddUpdate(prop.BirthDayNotified, False)
        sdt.AddUpdate(prop.NotifyReverseDate, GPI.Dates.Standard.EMPTYDATE)

        PerformActionQuery(sdt.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        sdt = Nothing

    End Sub

    ''' <summary>
    ''' Runs as two separate updates because each column can be null independently of the other.
    ''' </summary>
    Public Sub UpdateAllNullCustomers()
        ' update to false those customers with NULL value

        Dim CustomerSetIsTrue As New OBJ.Customer
        Dim sdt = CustomerSetIsTrue.SqlData

        sdt.AddUpdate(prop.BirthDayNotified, False)
        ' A raw "is null" condition is used because equality with null matches no rows.
        sdt.Where(prop.BirthDayNotified + " is null")

        PerformActionQuery(CustomerSetIsTrue.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)

        ' update rows with null values with empty date
        CustomerSetIsTrue = New OBJ.Customer
        ' A fresh object is needed so the second update does not carry the first update's SET and
        ' WHERE clauses.
        sdt = CustomerSetIsTrue.SqlData

        sdt.AddUpdate(prop.NotifyReverseDate, GPI.Dates.Standard.EMPTYDATE)
        sdt.Where(prop.NotifyReverseDate + " is null")

        PerformActionQuery(CustomerSetIsTrue.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)

    End Sub
End Class
End Namespace
