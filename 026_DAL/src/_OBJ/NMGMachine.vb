' Maps one row of the NMGMachines table, which links a machine id to a NotifyMachineGroup. SaveMe
' saves the whole object, and SaveOneProperty saves one named property. Both go through the
' NMGMachineSv singleton.
Imports SQLLib
Namespace OBJ

	Public Class NMGMachine
		Inherits SqlObject

#Region "Shared Serializable Properties"

		Private Shared _Prop As XProp
		Public Shared ReadOnly Property Prop() As XProp
			Get
				If _Prop Is Nothing Then _Prop = New XProp
				Return _Prop
			End Get
		End Property

		Public Class XProp
			Inherits SQLLib.PropListBase
			Public NotifyMachineGroup_Parent As String = "NotifyMachineGroup_Parent"
			Public MachineId As String = "MachineId"
		End Class

#End Region

#Region "Serializable Properties"
		Protected _NotifyMachineGroup_Parent As NotifyMachineGroup
		Public Overridable Property NotifyMachineGroup_Parent() As NotifyMachineGroup
			Get
				Return _NotifyMachineGroup_Parent
			End Get
			Set(ByVal Value As NotifyMachineGroup)
				_NotifyMachineGroup_Parent = value
			End Set
		End Property

        ''' <summary>
        ''' Stays -1 until a machine id is set.
        ''' </summary>
        Protected _MachineId As Int64 = -1
        Public Overridable Property MachineId() As Int64
            Get
                Return _MachineId
            End Get
            Set(ByVal Value As Int64)
                _MachineId = value
            End Set
        End Property
#End Region

        Public Shared ReadOnly Property DB() As Serv.NMGMachineSv
            Get
                Return Serv.NMGMachineSv.Inst
            End Get
        End Property

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "NMGMachines"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "NMGMachine_ID"
            End Get
        End Property

        ''' <summary>
        ''' Returns the same singleton as DB.
        ''' </summary>
        Public Shared ReadOnly Property Srv() As Serv.NMGMachineSv
            Get
                Return Serv.NMGMachineSv.Inst
            End Get
        End Property

        Public Sub SaveMe()
            Srv.SaveObject(Me)
        End Sub

        ''' <summary>
        ''' sprop is a property name such as Prop.MachineId, and only that property is saved.
        ''' </summary>
        Public Sub SaveOneProperty(ByVal sprop As String)
            Srv.SaveObjectOneProperty(Me, sprop)
        End Sub
    End Class

End Namespace
