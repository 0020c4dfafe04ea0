' Reads member and machine details from a CardMovements row and exposes them through
' IMemberMachineInfo. GetFields names three columns, and SetObjectVals copies them into private
' fields. ErrorStatus is empty until SetErrorStataus is called.
Imports CompAPI.Database.LogicObjects
Namespace Database.LogicObjects
    Public Class CardMvtL
        Inherits SelectlogicObject
        Implements IMemberMachineInfo
        Private _errorStatus As String = ""
        Public Sub SetErrorStataus(status As String)
            _errorStatus = status
        End Sub
        ''' <summary>
        ''' Columns are read by name and must match the list in GetFields; MachineId is filled from
        ''' the MachineId_In column.
        ''' </summary>
        Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
            _MemberId = GetDbvalue(reader, "MemberId", LogicObject.objType.dbString)
            _MemberName = GetDbvalue(reader, "MemberName", LogicObject.objType.dbString)
            _MachineId_In = GetDbvalue(reader, "MachineId_In", LogicObject.objType.dbString)
        End Sub

        ''' <summary>
        ''' Gives the columns SetObjectVals reads: MemberId, MemberName and MachineId_In.
        ''' </summary>
        Friend Overrides Function GetFields() As String
            Return " MemberId,MemberName,MachineId_In "
        End Function

        Private _MemberName As String
        ReadOnly Property MemberName As String
            Get
                Return _MemberName
            End Get

        End Property
        Private _MachineId_In As String
        ReadOnly Property MachineId As String Implements IMemberMachineInfo.MachineId
            Get
                Return _MachineId_In
            End Get
        End Property

        ReadOnly Property ErrorStatus As String Implements IMemberMachineInfo.ErrorStatus
            Get
                Return _errorStatus
            End Get
        End Property
        Private _MemberId As String
        ''' <summary>
        ''' Private, so MemberId can be reached only through an IMemberMachineInfo reference, not on
        ''' a CardMvtL variable.
        ''' </summary>
        Private ReadOnly Property MemberId As String Implements IMemberMachineInfo.MemberId
            Get
                Return _MemberId
            End Get

        End Property

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CardMovement_ID"
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CardMovements"
            End Get
        End Property

    End Class

End Namespace
