' Maps one row of the IGTMessages table: a function code, a dispatch value, member details, an
' amount, the whole raw text and a flag for whether actions were updated. Most members are plain
' properties over protected fields. FunctionCode and Dispatch are read-only and turn their stored
' Short into NMApp.PELNOLIN enum values. Zone and member group are parent links. Prop supplies the
' column names, and DB returns the shared IGTMessageSv instance.
Imports SQLLib
Namespace OBJ


    Public Class IGTMessage
        Inherits SqlObject

        Private Shared _Prop As XProp
        Public Shared ReadOnly Property Prop() As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property

        ''' <summary>
        ''' FunctionCode and Dispatch have no setters, so their values change only through these
        ''' protected fields.
        ''' </summary>
        Protected _FunctionCode As Short
        Protected _Dispatch As Short
        Protected _TierRanking As Short
        Protected _MemberNumber As String
        Protected _MemberName As String
        Protected _MachineAction As Short
        Protected _Amount As Decimal
        Protected _EntireString As String
        Protected _ActionsUpdated As Boolean = False
        ''' <summary>
        ''' These public fields are not listed in XProp, unlike the properties below.
        ''' </summary>
        Public ZoneString As String
        Public TierString As String
        Public MemberGroupName As String

#Region "Class Properties"
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "IGTMessages"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "IGTMessage_ID"
            End Get
        End Property

        ''' <summary>
        ''' The stored Short is converted to FCEnum when read. Dispatch below does the same with
        ''' DisPatch.
        ''' </summary>
        Public Overridable ReadOnly Property FunctionCode() As NMApp.PELNOLIN.FCEnum
            Get
                Return _FunctionCode
            End Get
        End Property

        Public Overridable ReadOnly Property Dispatch() As NMApp.PELNOLIN.DisPatch
            Get
                Return _Dispatch
            End Get
        End Property

        Public Overridable Property TierRanking() As Short
            Get
                Return _TierRanking
            End Get
            Set(ByVal Value As Short)
                _TierRanking = Value
            End Set
        End Property

        Public Overridable Property MemberNumber() As String
            Get
                Return _MemberNumber
            End Get
            Set(ByVal Value As String)
                _MemberNumber = Value
            End Set
        End Property

        Public Overridable Property MemberName() As String
            Get
                Return _MemberName
            End Get
            Set(ByVal Value As String)
                _MemberName = Value
            End Set
        End Property

        Public Overridable Property MachineAction() As Short
            Get
                Return _MachineAction
            End Get
            Set(ByVal Value As Short)
                _MachineAction = Value
            End Set
        End Property

        Public Overridable Property Amount() As Decimal
            Get
                Return _Amount
            End Get
            Set(ByVal Value As Decimal)
                _Amount = Value
            End Set
        End Property

        Public Overridable Property EntireString() As String
            Get
                Return _EntireString
            End Get
            Set(ByVal Value As String)
                _EntireString = Value
            End Set
        End Property

        Public Overridable Property ActionsUpdated() As Boolean
            Get
                Return _ActionsUpdated
            End Get
            Set(ByVal Value As Boolean)
                _ActionsUpdated = Value
            End Set
        End Property

        ''' <summary>
        ''' Parent links as auto-properties. They are named in XProp as Zone_Parent and
        ''' MemberGroup_Parent.
        ''' </summary>
        Public Overridable Property Zone_Parent() As Zone
        Public Overridable Property MemberGroup_Parent() As MemberGroup

        ''' <summary>
        ''' Returns the shared IGTMessageSv instance.
        ''' </summary>
        Public Shared ReadOnly Property DB() As Serv.IGTMessageSv
            Get
                Return Serv.IGTMessageSv.Inst
            End Get
        End Property

        ''' <summary>
        ''' Each string equals the name of the property it stands for. Prop creates one shared
        ''' instance the first time it is read.
        ''' </summary>
        Public Class XProp
            Inherits PropListBase
            Public FunctionCode As String = "FunctionCode"
            Public Dispatch As String = "Dispatch"
            Public TierRanking As String = "TierRanking"
            Public MemberNumber As String = "MemberNumber"
            Public MemberName As String = "MemberName"
            Public MachineAction As String = "MachineAction"
            Public Amount As String = "Amount"
            Public EntireString As String = "EntireString"
            Public ActionsUpdated As String = "ActionsUpdated"
            Public Zone_Parent As String = "Zone_Parent"
            Public MemberGroup_Parent As String = "MemberGroup_Parent"
        End Class

#End Region
    End Class

End Namespace
