' Maps one row of the CMRemoves table, keyed by CMRemove_ID. A row records a removal against a
' current message, together with its cancellation, definition, cancelling user and cancel source.
' XProp lists the column names, and DB exposes the CMRemoveSv singleton that works with these
' objects.
Imports NMApp.Misc
Imports SQLLib

Namespace OBJ
Public Class CMRemove
    Inherits SqlObject

    Shared _Prop As XProp

    Public Shared Shadows ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get

    End Property

    Public Sub New()

    End Sub

  
    Public Overrides ReadOnly Property GetTableName As String

        Get
            Return "CMRemoves"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CMRemove_ID"
        End Get
    End Property
    ''' <summary>
    ''' Starts as CancelSources.Unknown until it is set. XProp maps this property to the column
    ''' named Source, not CancelSource.
    ''' </summary>
    Public Property CancelSource As CancelSources = CancelSources.Unknown
    Public Property CancellingUser_ID As Int32


    Protected _CurrentMessage_Parent As CurrentMessage

    Public Overridable Property CurrentMessage_Parent As CurrentMessage
        Get
            Return _CurrentMessage_Parent
        End Get
        Set(Value As CurrentMessage)
            _CurrentMessage_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Derived from the attached CurrentMessage_Parent rather than stored, and XProp has no entry
    ''' for it. It therefore reflects whichever message object is currently attached.
    ''' </summary>
    Public ReadOnly Property Currentmessage_ID As Long
        Get
            Return CurrentMessage_Parent?.PrimaryKey
        End Get
    End Property
    Public Property CMCancel_Parent As CMCancel
    Public Property Definition_Parent As Definition

    Dim _DefinitionResult As String
    Public Property DefinitionResult As String
        Get
            Return _DefinitionResult
        End Get
        Set(value As String)
            _DefinitionResult = value
        End Set
    End Property
    ''' <summary>
    ''' Definition and DefinitionResult share the _DefinitionResult field, so they are two names for
    ''' one value. Only DefinitionResult has an XProp entry.
    ''' </summary>
    Public Property Definition As String
        Get
            Return _DefinitionResult
        End Get
        Set(value As String)
            _DefinitionResult = value
        End Set
    End Property



    Public Class XProp
        Inherits PropListBase
        Public CurrentMessage_Parent As String = "CurrentMessage_Parent"
        Public CMCancel_Parent As String = "CMCancel_Parent"
        Public Definition_Parent As String = "Definition_Parent"
        Public DefinitionResult As String = "DefinitionResult"
        Public CancellingUser_ID As String = "CancellingUser_ID"
        Public CancelSource As String = "Source"
    End Class

    Public Shared ReadOnly Property DB As Serv.CMRemoveSv
        Get
            Return Serv.CMRemoveSv.Inst
        End Get
    End Property

End Class
End Namespace
