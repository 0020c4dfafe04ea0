Imports SQLLib

Namespace OBJ
''' <summary>
''' Client-wide login and transfer settings, stored in ClientSettings under the key column
''' ClientSettings_ID.
''' </summary>
Public Class ClientSetting
    Inherits SqlObject
#Region "Methods"
    ''' <summary>
    ''' Shared cache behind Prop, so every ClientSetting instance and caller uses the same XProp
    ''' once it exists.
    ''' </summary>
    Private Shared _Prop As XProp


    ''' <summary>
    ''' The first read creates the XProp, and each later read returns that same object, so its name
    ''' strings are built once per process.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

        ''' <summary>
        ''' The table and key column names are literal strings, so renaming either in the database
        ''' needs a matching change here.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "ClientSettings"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "ClientSettings_ID"
            End Get
        End Property

#End Region

    ''' <summary>
    ''' VB runs field initializers, such as AllowTransfers' FacilityOnly default, after this
    ''' MyBase.New call, so the default overrides anything the base constructor sets on that
    ''' property.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' New settings allow transfers within the facility only until changed.
    ''' </summary>
    Public Overridable Property AllowTransfers As NMApp.Client.TransferChoices = NMApp.Client.TransferChoices.FacilityOnly

    ''' <summary>
    ''' Protected, so a subclass can write the value directly without going through the overridable
    ''' setter; it stays False until set.
    ''' </summary>
    Protected _RequiresLoginGeneral As Boolean
    Public Overridable Property RequiresLoginGeneral() As Boolean
        Get
            Return Me._RequiresLoginGeneral
        End Get
        Set(ByVal Value As Boolean)
            Me._RequiresLoginGeneral = Value
        End Set
    End Property

    ''' <summary>
    ''' Access level that applies when logging off. It is used alongside RequireLogOffAuthorisation.
    ''' </summary>
    Public Overridable Property LogOffPemissionLevel As NMApp.AccessLevels


    ''' <summary>
    ''' Stays False until set; it pairs with LogOffPemissionLevel.
    ''' </summary>
    Protected _RequireLogOffAuthorisation As Boolean

    Public Overridable Property RequireLogOffAuthorisation() As Boolean
        Get
            Return Me._RequireLogOffAuthorisation
        End Get
        Set(ByVal Value As Boolean)
            Me._RequireLogOffAuthorisation = Value
        End Set
    End Property
    ''' <summary>
    ''' Stays False until set.
    ''' </summary>
    Protected _RequiresLoginUserAddEdit As Boolean

    Public Overridable Property RequiresLoginUserAddEdit() As Boolean
        Get
            Return Me._RequiresLoginUserAddEdit
        End Get
        Set(ByVal Value As Boolean)
            Me._RequiresLoginUserAddEdit = Value
        End Set
    End Property
    ''' <summary>
    ''' Stays False until set; subclasses may read or write it directly.
    ''' </summary>
    Protected _AutoClientScreen As Boolean
    Public Overridable Property AutoClientScreen() As Boolean
        Get
            Return Me._AutoClientScreen
        End Get
        Set(ByVal Value As Boolean)
            Me._AutoClientScreen = Value
        End Set
    End Property


    ''' <summary>
    ''' Nothing is cached here; each read goes back to ClientSettingSv.Inst.
    ''' </summary>
    Public Shared ReadOnly Property DB As DAL.Serv.ClientSettingSv
        Get
            Return Serv.ClientSettingSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Property names used when saving single fields. Each string must match the property it names.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase

        Public RequiresLoginGeneral As String = "RequiresLoginGeneral"
        Public LogOffPemissionLevel As String = "LogOffPemissionLevel"
        Public RequireLogOffAuthorisation As String = "RequireLogOffAuthorisation"
        Public RequiresLoginUserAddEdit As String = "RequiresLoginUserAddEdit"
        Public AutoClientScreen As String = "AutoClientScreen"

        ''' <summary>
        ''' With this entry, each of the six settings properties has a matching name string here.
        ''' </summary>
        Public AllowTransfers As String = "AllowTransfers"

    End Class
End Class
End Namespace
