Imports SQLLib
Namespace OBJ
''' <summary>
''' Pager connection settings. Each option is stored as a Short and exposed as its
''' NMApp.Pager enum.
''' </summary>
Public Class PagerConSetting
    Inherits SqlObject
#Region "Class Defs"
    ''' <summary>
    ''' Prop is created on first read and reused after that. Its fields give the property names as
    ''' strings for code that refers to columns by name.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        ''' <summary>
        ''' Each string equals its property name. The enum-typed properties below are stored under
        ''' these names as Short values.
        ''' </summary>
        Public Polarity, Baud, AlphaNumeric, Tone, Language, ControlBit As String
        Public NMConnection_Parent As String
        Sub New()
            Polarity = "Polarity"
            Baud = "Baud"
            AlphaNumeric = "AlphaNumeric"
            Tone = "Tone"
            Language = "Language"
            ControlBit = "ControlBit"
            NMConnection_Parent = "NMConnection_Parent"
        End Sub
    End Class
#End Region

#Region "Properties"
    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "PagerConSettings"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "PagerConSetting_ID"
        End Get
    End Property
    ''' <summary>
    ''' CType does no range check. A stored Short with no matching enum member comes back as an
    ''' undefined enum value, not an error.
    ''' </summary>
    Protected _Polarity As Short
    ''' <summary>
    ''' The setter narrows the enum to Short implicitly. For example, a member with value 2 is
    ''' stored as 2 and read back through CType as that member. An enum value outside the Short
    ''' range raises an overflow when set.
    ''' </summary>
    Public Overridable Property Polarity() As NMApp.Pager.Polarity
        Get
            Return CType(_Polarity, NMApp.Pager.Polarity)
        End Get
        Set(ByVal value As NMApp.Pager.Polarity)
            _Polarity = value
        End Set
    End Property
    Protected _Baud As Short
    ''' <summary>
    ''' Baud follows the same Short round trip as Polarity, so its enum values must fit in a Short.
    ''' </summary>
    Public Overridable Property Baud() As NMApp.Pager.Baud
        Get
            Return CType(_Baud, NMApp.Pager.Baud)
        End Get
        Set(ByVal value As NMApp.Pager.Baud)
            _Baud = value
        End Set
    End Property
    Protected _AlphaNumeric As Short
    ''' <summary>
    ''' The property is named AlphaNumeric, but its type is the IsAlpha enum. Prop.AlphaNumeric
    ''' gives the stored name.
    ''' </summary>
    Public Overridable Property AlphaNumeric() As NMApp.Pager.IsAlpha
        Get
            Return CType(_AlphaNumeric, NMApp.Pager.IsAlpha)
        End Get
        Set(ByVal value As NMApp.Pager.IsAlpha)
            _AlphaNumeric = value
        End Set
    End Property
    Protected _Tone As Short
    Public Overridable Property Tone() As NMApp.Pager.Tone
        Get
            Return CType(_Tone, NMApp.Pager.Tone)
        End Get
        Set(ByVal value As NMApp.Pager.Tone)
            _Tone = value
        End Set
    End Property
    Protected _Language As Short
    Public Overridable Property Language() As NMApp.Pager.Language
        Get
            Return CType(_Language, NMApp.Pager.Language)
        End Get
        Set(ByVal value As NMApp.Pager.Language)
            _Language = value
        End Set
    End Property
    Protected _ControlBit As Short
    ''' <summary>
    ''' ControlBit is exposed as NMApp.Pager.control and is stored the same way as the other
    ''' options.
    ''' </summary>
    Public Overridable Property ControlBit() As NMApp.Pager.control
        Get
            Return CType(_ControlBit, NMApp.Pager.control)
        End Get
        Set(ByVal value As NMApp.Pager.control)
            _ControlBit = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning the connection here does not change its type or flags.
    ''' </summary>
    Protected _NMConnection_Parent As NMConnection
    ''' <summary>
    ''' Nothing is accepted here, since the setter only stores the reference and makes no call on
    ''' it.
    ''' </summary>
    Public Overridable Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(ByVal value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared service instance, so no service is created per call.
    ''' </summary>
    Public Shared ReadOnly Property DB() As Serv.PagerConSettingSv
        Get
            Return Serv.PagerConSettingSv.Inst
        End Get
    End Property
#End Region

End Class
End Namespace
