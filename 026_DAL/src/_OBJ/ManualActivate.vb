' Maps one row of the ManualActivates table: a zone plus a comma-separated text of NotifyEvent
' primary keys. The display members all show the zone. ZoneName and ZoneId give "" and 0 when no
' zone is set. ContainsNotifyPK parses the key text with Getlist on its first call and checks
' membership in that stored list.
Namespace OBJ


Public Class ManualActivate
    Inherits SQLLib.SqlObject
    Implements GPI.IDisplayFieldObject


#Region "Class Properties"
    Public Shared Shadows ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "ManualActivates"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "ManualActivate_ID"
        End Get
    End Property
    ''' <summary>
    ''' Comma-separated NotifyEvent keys, read by ContainsNotifyPK.
    ''' </summary>
    Public Overridable Property NotifyEventPKs() As String = ""
    Public Overridable Property Zone_Parent() As Zone
    Public ReadOnly Property ZoneName As String
        Get
            If _Zone_Parent Is Nothing Then Return ""
            Return _Zone_Parent.DisplayName

        End Get
    End Property

    ''' <summary>
    ''' Shows the zone name. The setter discards the value it is given.
    ''' </summary>
    Public Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return ZoneName
        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    ''' <summary>
    ''' Names the ZoneName property as the field to display.
    ''' </summary>
    Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return "ZoneName"
        End Get
    End Property


    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Zone"
        End Get
    End Property


    Public Shared Shadows ReadOnly Property DB() As Serv.ManualActivateSv
        Get
            Return Serv.ManualActivateSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when no zone is set.
    ''' </summary>
    Public ReadOnly Property ZoneId As Integer
        Get
            If _Zone_Parent IsNot Nothing Then
                Return _Zone_Parent.PrimaryKey
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Parsed on the first ContainsNotifyPK call and then kept, so later changes to NotifyEventPKs
    ''' are not seen by that method.
    ''' </summary>
    Private _lstnepk As List(Of Integer)
    Public Function ContainsNotifyPK(ByVal nepk As Integer) As Boolean
        If _lstnepk Is Nothing Then
            _lstnepk = CR.CSV.Converter.Getlist(_NotifyEventPKs)
        End If
        Return _lstnepk.Contains(nepk)
    End Function
#End Region


#Region "Class Serializable Properties"

    Public Class XProp
        Inherits SQLLib.PropListBase
        Public NotifyEventPKs As String = "NotifyEventPKs"
        Public Zone_Parent As String = "Zone_Parent"

    End Class

    Private Shared _Prop As XProp
#End Region
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class

End Namespace
