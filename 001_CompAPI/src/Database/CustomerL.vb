' Reads MemberId and FullName from Customers into a member record. Through IMemberMachineInfo the
' record always describes a member who is not at a machine: MachineId is always empty and
' ErrorStatus is always "Member Not at Machine". SetObjectVals fills the two private fields from
' the columns that GetFields lists.
Imports CompAPI.Database.DeserialObjects

Namespace Database
    Namespace LogicObjects

        Public Class CustomerL
            Inherits SelectlogicObject
            Implements IMemberMachineInfo
            Private _errorStatus As String = ""
            Private _MemberId As String
            Private _FullName As String
            Public Sub SetErrorStataus(status As String)
                _errorStatus = status
            End Sub
            Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
                _MemberId = GetDbvalue(reader, "MemberId", objType.dbString)
                _FullName = GetDbvalue(reader, "FullName", objType.dbString)
            End Sub

            Friend Overrides Function GetFields() As String
                Return "MemberId,FullName"
            End Function
            ''' <summary>
            ''' Returns Nothing before SetObjectVals runs; after a load a null FullName column gives
            ''' an empty string.
            ''' </summary>
            ReadOnly Property MemberName As String
                Get
                    Return _FullName
                End Get
            End Property

            ReadOnly Property MachineId As String Implements IMemberMachineInfo.MachineId
                Get
                    Return ""
                End Get
            End Property

            ReadOnly Property ErrorStatus As String Implements IMemberMachineInfo.ErrorStatus
                Get
                    Return "Member Not at Machine"
                End Get
            End Property

            ''' <summary>
            ''' Private, so the member id can be reached only through the IMemberMachineInfo
            ''' interface.
            ''' </summary>
            Private ReadOnly Property MemberId As String Implements IMemberMachineInfo.MemberId
                Get
                    Return _MemberId
                End Get
            End Property

            ''' <summary>
            ''' Customer_ID is not in GetFields, so no id is read into this object.
            ''' </summary>
            Protected Overrides ReadOnly Property IDCol As String
                Get
                    Return "Customer_ID"
                End Get
            End Property

            Friend Overrides ReadOnly Property Tablename As String
                Get
                    Return "Customers"
                End Get
            End Property

        End Class
    End Namespace
End Namespace
