' Maps one row of the CMCancelWaitings table, linking a current message, a cancellation and a
' definition by holding the parent objects themselves, plus a Definition text. The properties are
' plain wrappers over protected fields, so subclasses can override them. XProp names the four
' columns for single-column saves, and the CMCancelWaitingSv singleton behind DB and Srv does the
' saving.
Imports SQLLib

Namespace OBJ
Public Class CMCancelWaiting
    Inherits SqlObject

    Shared _Prop As XProp

    Public Sub New()


    End Sub

    Public Shared Shadows ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String

        Get
            Return "CMCancelWaitings"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            ' The key name returned here, CMCancelWaiting_Parent, is not among the XProp entries.
            Return "CMCancelWaiting_Parent"
        End Get
    End Property
    Protected _Definition As String
    Public Overridable Property Definition As String
        Get
            Return _Definition
        End Get
        Set(Value As String)
            _Definition = Value
        End Set
    End Property
    ''' <summary>
    ''' Parents are held as whole objects rather than ids. The matching XProp entries use the same
    ''' _Parent names as these properties.
    ''' </summary>
    Protected _CurrentMessage_Parent As CurrentMessage

    Public Overridable Property CurrentMessage_Parent As CurrentMessage
        Get
            Return _CurrentMessage_Parent
        End Get
        Set(Value As CurrentMessage)
            _CurrentMessage_Parent = Value
        End Set
    End Property
    Protected _CMCancel_Parent As CMCancel

    Public Overridable Property CMCancel_Parent As CMCancel
        Get
            Return _CMCancel_Parent
        End Get
        Set(Value As CMCancel)
            _CMCancel_Parent = Value
        End Set
    End Property
    Protected _Definition_Parent As Definition

    Public Overridable Property Definition_Parent As Definition
        Get
            Return _Definition_Parent
        End Get
        Set(Value As Definition)
            _Definition_Parent = Value
        End Set
    End Property
    Public Class XProp
        Inherits PropListBase

        Public Definition As String = "Definition"
        Public CurrentMessage_Parent As String = "CurrentMessage_Parent"

        Public CMCancel_Parent As String = "CMCancel_Parent"
        Public Definition_Parent As String = "Definition_Parent"

    End Class

    Public Shared ReadOnly Property DB As Serv.CMCancelWaitingSv
        Get
            Return Serv.CMCancelWaitingSv.Inst
        End Get
    End Property

    Shared ReadOnly Property Srv As Serv.CMCancelWaitingSv
        Get
            Return Serv.CMCancelWaitingSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' SaveMe hands the whole object to the service. SaveOneProperty below writes only the column
    ''' named by sprop, which should be one of the Prop strings.
    ''' </summary>
    Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Overloads Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

End Class
End Namespace
