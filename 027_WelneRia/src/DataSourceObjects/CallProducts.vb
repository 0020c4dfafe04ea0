' Plain data holder pairing a product and a member name with call counts split into green, orange
' and red, plus a total count.
Namespace DataSourceObjects
    Public Class CallProducts
        Public Property Product As String
        Public Property MemberName As String
        Public Property GreenCallCount As Integer
        Public Property OrangeCallCount As Integer
        Public Property RedCallCount As Integer
        Public Property TotalCallCount As Integer
    End Class
End Namespace
