' Represents a CustomColNames row that gives a column name to one of the custom number slots and
' presents itself to display code through IDisplayFieldObject. DisplayName and ColumnName are two
' views of the same stored field, and DisplayField points display code at the ColumnName column.
' CustomMapping_List can hold the CustomMapping rows that refer to this column.
Imports SQLLib



Namespace OBJ

Public Class CustomColName
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject



#Region "new DB stuff"

    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public DisplayValueDirect, CustomNum, _
                ColumnName, CustomMapping_List As String
        Public Sub New()
            MyBase.New()
            DisplayValueDirect = "DisplayValueDirect"
            CustomNum = "CustomNum"
            ColumnName = "ColumnName"
            CustomMapping_List = "CustomMapping_List"

        End Sub
    End Class
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CustomColNames"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CustomColName_ID"
        End Get
    End Property


#End Region

#Region "CONSTRUCTORS"


    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Properties"
    'here we need to calc the children asychronously as it is a huge query, so should be a child of d dedicated SV in form DAL, we're unlikely to ever need the children
    Public Property CustomMapping_List As List(Of CustomMapping)
    Public Property DisplayValueDirect As Boolean
    Protected _CustomNum As NMApp.MessageParts.CustomNumbers
    Public Overridable Property CustomNum() As NMApp.MessageParts.CustomNumbers
        Get
            Return _CustomNum
        End Get
        Set(ByVal Value As NMApp.MessageParts.CustomNumbers)
            _CustomNum = Value
        End Set
    End Property


    Protected _ColumnName As String
    ''' <summary>
    ''' Backed by _ColumnName, which ColumnName also reads and writes, so assigning either property
    ''' changes both.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _ColumnName
        End Get
        Set(ByVal Value As String)
            _ColumnName = Value
        End Set
    End Property
    ''' <summary>Column ColumnName of the table; the same value as DisplayName.</summary>
    Public Property ColumnName As String
        Get
            Return _ColumnName
        End Get
        Set(value As String)
            ' Routes through DisplayName, so an override of DisplayName in a derived class also
            ' governs writes made through ColumnName.
            DisplayName = value
        End Set
    End Property


#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CustomColNameSv
        Get
            Return DAL.Serv.CustomColNameSv.Inst
        End Get

    End Property


    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            ' Fixed label, the same for every instance.
            Return "Column"
        End Get
    End Property

    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            ' Returns the column name string from Prop, not the value stored in that column.
            Return Prop.ColumnName
        End Get
    End Property

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub


End Class
End Namespace
