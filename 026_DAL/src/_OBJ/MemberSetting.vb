' Holds the member-wide settings row from MemberSettings: the date-of-birth display format, the
' comma-separated list of encrypted columns, and the date birthdays were last cleared. ShouldClear
' compares a given moment against that last-clear date. Shouldecrypt answers whether a column name
' appears in the encrypted list, using a lookup built from the list on its first call. A wrapper
' for the Customer type is fetched once per instance and exposed through Ph.
Imports SQLLib
Imports CodeEx.STypes
Namespace OBJ
Public Class MemberSetting
	Inherits SqlObject

    Public Class XProp
        Inherits PropListBase

        Public LastBirthDayClear As String = "LastBirthDayClear"
        Public EncryptedColumns As String = "EncryptedColumns"
        Public DateofBirthFormat As String = "DateofBirthFormat"

    End Class
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property



    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MemberSettings"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MemberSetting_ID"
        End Get
    End Property

    ''' <summary>
    ''' A .NET date format string: two-digit day, two-digit month, four-digit year.
    ''' </summary>
    Private _DateofBirthFormat As String = "dd/MM/yyyy"
    Public Property DateofBirthFormat() As String
        Get
            Return _DateofBirthFormat
        End Get
        Set(value As String)
            _DateofBirthFormat = value
        End Set
    End Property

    Private _EncryptedColumns As String = "FirstName,LastName,FullName,DOB"
    Public Property EncryptedColumns() As String
        Get
            Return _EncryptedColumns
        End Get
        Set(value As String)
            ' Spaces are stripped so "FirstName, DOB" becomes "FirstName,DOB", which keeps the
            ' names exact when Shouldecrypt splits on commas.
            _EncryptedColumns = value.Replace(" ", "")
        End Set
    End Property
    Protected _LastBirthDayClear As Date = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property LastBirthDayClear As Date
        Get
            Return _LastBirthDayClear
        End Get
        Set(value As Date)
            _LastBirthDayClear = value
        End Set
    End Property

    ''' <summary>
    ''' Compares dates only, ignoring time. It returns False if the last clear happened on the same
    ''' calendar day as dtnow, and True on any other day, earlier or later. The initial EMPTYDATE
    ''' therefore asks for a clear.
    ''' </summary>
    Public Function ShouldClear(dtnow As Date) As Boolean
        If dtnow.Date <> _LastBirthDayClear.Date Then
            Return True
        End If
        Return False
    End Function
    Public Shared ReadOnly Property DB() As Serv.MemberSettingSv
        Get
            Return Serv.MemberSettingSv.Inst
        End Get
    End Property
    Private _encList As Dictionary(Of String, String)
    Public Function Shouldecrypt(sprp As String) As Boolean
        ' The lookup is built only once per instance, so changing EncryptedColumns after the first
        ' call does not change the answer. Dictionary.Add throws if the list names a column twice,
        ' and matching is case-sensitive.
        If _encList Is Nothing Then
            _encList = New Dictionary(Of String, String)
            Dim Encrypt = _EncryptedColumns.Split(",")
            For Each dbcol As String In Encrypt
                _encList.Add(dbcol, dbcol)
            Next
        End If
        Return _encList.ContainsKey(sprp)
    End Function
    ''' <summary>
    ''' Evaluated when the object is constructed, so every MemberSetting instance holds its own
    ''' wrapper from Discover for the Customer type.
    ''' </summary>
    Private _ph As TDWrapper = Discover.GetWrapper(Of Customer)()
    Public ReadOnly Property Ph() As TDWrapper
        Get
            Return _ph
        End Get
    End Property
End Class
End Namespace
