' Gives direct column access to the Customers rows through the SqlDirectObject base, with no
' decryption step, so the name and DOB properties return whatever text the table holds. The
' overridden GetPropertyValue serves values from the loaded row when there is one, and otherwise
' from the base's dictionary, with a fallback default for each column. The group is kept as
' MemberGroup_ID rather than as a loaded parent object.
Imports SQLLib
Imports GPI.Dates
Imports DAL.Serv

Namespace OBJ
Public Class CustomerDirect
    Inherits SQlDirectObject
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "Customers"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "Customer_ID"
        End Get
    End Property

    Public Property NotifyReverseDate As DateTime
        Get
            Return MyBase.GetPropertyValue(EMPTYDATE, "NotifyReverseDate")
        End Get
        Set(value As DateTime)
            SetValue(value, "NotifyReverseDate")
        End Set
    End Property

    Public Property BirthDayNotified As Boolean
        Get
            Return MyBase.GetPropertyValue(False, "BirthDayNotified")
        End Get
        Set(value As Boolean)
            SetValue(value, "BirthDayNotified")
        End Set
    End Property

    ''' <summary>
    ''' Defaults to EMPTYDATE formatted by AusLongDate, so an unset DOB reads as that formatted text
    ''' rather than as an empty string.
    ''' </summary>
    Public Property DOB As String
        Get
            Return MyBase.GetPropertyValue(EMPTYDATE.AusLongDate, "DOB")
        End Get
        Set(value As String)
            SetValue(value, "DOB")
        End Set
    End Property
    Public Property LastName As String
        Get
            Return CStr(GetPropertyValue(Nothing, "LastName"))
        End Get
        Set(ByVal value As String)
            SetValue(value, "LastName")
        End Set
    End Property
    Public Property FirstName As String
        Get
            Return CStr(GetPropertyValue(Nothing, "FirstName"))
        End Get
        Set(ByVal value As String)
            SetValue(value, "FirstName")
        End Set
    End Property
    Public Overridable Property MemberId As String
        Get
            Return CStr(GetPropertyValue(Nothing, "MemberId"))
        End Get
        Set(ByVal value As String)
            SetValue(value, "MemberId")
        End Set
    End Property

    Public Overridable Property FullName As String
        Get
            Return MyBase.GetPropertyValue(Nothing, "FullName")
        End Get
        Set(ByVal value As String)
            SetValue(value, "FullName")
        End Set
    End Property
    ''' <summary>
    ''' Nothing is passed as the default, and if it comes back, VB converts it to 0 for the Integer
    ''' result.
    ''' </summary>
    Public Property MemberGroup_ID As Integer
        Get
            Return MyBase.GetPropertyValue(Nothing, "MemberGroup_ID")
        End Get
        Set(ByVal value As Integer)
            SetValue(value, "MemberGroup_ID")
        End Set
    End Property
    ''' <summary>
    ''' Without a row, it fills the base dictionary through setdictionary and returns the stored
    ''' value, using GetDefaultvalue when the key is missing or holds Nothing. With a row, the name
    ''' "PrimaryKey", compared without regard to case, is read through pki, and any other name
    ''' through its LocalList entry. CallerMemberName fills sprop with the calling member's name
    ''' when it is left out, though every property here passes it explicitly.
    ''' </summary>
    Protected Overrides Function GetPropertyValue(Optional ByVal defaultval As Object = Nothing, <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal sprop As String = Nothing) As Object
        If dr Is Nothing Then
            MyBase.setdictionary()
            If _dictobj.ContainsKey(sprop) Then
                If _dictobj(sprop) Is Nothing Then
                    Return GetDefaultvalue(sprop, defaultval)
                Else
                    Return _dictobj(sprop)
                End If
            Else
                Return GetDefaultvalue(sprop, defaultval)
            End If
        End If

        If sprop.ToUpper = "PrimaryKey".ToUpper Then Return pki.GetActualColVal(dr, defaultval)

        Return LocalList(sprop).GetActualColVal(dr, defaultval)


    End Function
#Region " External Services "
    Public Shared ReadOnly Property DB As DAL.Serv.CustomerDirectSv
        Get
            Return DAL.Serv.CustomerDirectSv.Inst
        End Get
    End Property

#End Region
#Region " Property Class "
    Public Class XProp
        Inherits PropListBase
        Public MemberId As String = "MemberId"
        Public FullName As String = "FullName"
        Public MemberGroup_ID As String = "MemberGroup_ID"
        Public FirstName As String = "FirstName"
        Public LastName As String = "LastName"
        Public DOB As String = "DOB"
        Public BirthDayNotified As String = "BirthDayNotified"
        Public NotifyReverseDate As String = "NotifyReverseDate"
    End Class
#End Region

End Class
End Namespace
