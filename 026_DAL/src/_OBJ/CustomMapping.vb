' Represents a CustomMappings row that pairs an identifier with the value to display for it under
' one custom column. Validation attributes give messages when the identifier, display value or
' parent column is missing, or when the identifier exceeds 100 characters. The column name and
' custom number are read through the parent CustomColName.
Imports System
Imports SQLLib
Imports System.Data.SqlClient
Imports System.ComponentModel.DataAnnotations

Imports NMApp


Namespace OBJ

Public Class CustomMapping
    Inherits SqlObject


#Region "new DB stuff"

    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public CustomColName_Parent, _
                CustomIdentifier, DisplayValue As String
        Public Sub New()
            MyBase.New()
            CustomColName_Parent = "CustomColName_Parent"
            CustomIdentifier = "CustomIdentifier"
            DisplayValue = "DisplayValue"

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
            Return "CustomMappings"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CustomMapping_ID"
        End Get
    End Property


#End Region

    Public Property DisplayValueDirect As Boolean

    <Required(ErrorMessage:="Please choose an identifier")>
    <MaxLength(100, ErrorMessage:="The length of the name is beyond the maximum of 100")>
    Public Overridable Property CustomIdentifier As String

    <Required(ErrorMessage:="Please choose a display value")>
    Public Overridable Property DisplayValue As String

    <Required(ErrorMessage:="Please choose a column")>
    Public Property CustomColName_Parent As CustomColName

    Public ReadOnly Property ColumnName As String
        Get
            If CustomColName_Parent IsNot Nothing Then
                Return CustomColName_Parent.DisplayName
            End If
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property DB() As DAL.Serv.CustomMappingSv
        Get
            Return DAL.Serv.CustomMappingSv.Inst
        End Get
    End Property


    ''' <summary>
    ''' Uses the auto-property's backing field _CustomColName_Parent, which holds the same object
    ''' CustomColName_Parent returns; with no parent, Nothing becomes the enum's zero value.
    ''' </summary>
    Public ReadOnly Property CustomNum() As NMApp.MessageParts.CustomNumbers
        Get
            If _CustomColName_Parent IsNot Nothing Then
                Return _CustomColName_Parent.CustomNum
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CustomNumString() As String
        Get
            If _CustomColName_Parent IsNot Nothing Then
                ' Gives the enum member name of the parent's custom number, or an empty string
                ' when no parent column is set.
                Return _CustomColName_Parent.CustomNum.ToString
            End If
            Return ""
        End Get
    End Property


End Class
End Namespace
