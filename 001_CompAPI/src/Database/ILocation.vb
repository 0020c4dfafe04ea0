' Provides two ILocation implementations that callers tell apart by ErrorStatus. EmptyLocL is a
' placeholder with ID 0 and a non-empty message, "Location Not Found" unless SetError replaces it.
' LocationL is loaded from NotifyMachineGroups, takes its name from the Location column, and
' always has an empty ErrorStatus.
Namespace Database
    Namespace LogicObjects

        Public Class EmptyLocL
            Implements ILocation
            Private _ErrorStatus As String = "Location Not Found"
            ''' <summary>
            ''' Replaces the default message; passing an empty string would make this placeholder
            ''' indistinguishable by ErrorStatus from a found LocationL.
            ''' </summary>
            Friend Sub [SetError](errsta As String)
                _ErrorStatus = errsta
            End Sub

            Public Property SName As String = "" Implements ILocation.SName

            ''' <summary>
            ''' The getter always returns 0 and the setter ignores its value, so the placeholder's
            ''' ID cannot change.
            ''' </summary>
            Public Property ID As Integer Implements ILocation.ID
                Get
                    Return 0
                End Get
                Set(value As Integer)

                End Set
            End Property

            Public ReadOnly Property ErrorStatus As String Implements ILocation.ErrorStatus
                Get
                    Return _ErrorStatus
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Location read from NotifyMachineGroups, with the Location column supplying the name.
        ''' ErrorStatus is always empty, which is what marks a found location.
        ''' </summary>
        Public Class LocationL
            Inherits SelectLogicObjectWithName
            Implements ILocation
            Sub New()
                MyBase.New
            End Sub

            Public Property SName As String Implements ILocation.SName

            Public Property ID As Integer Implements ILocation.ID

            ''' <summary>
            ''' Produces the same text as the base class, "NotifyMachineGroup_ID ,Location ".
            ''' </summary>
            Friend Overrides Function GetFields() As String
                Return IDCol & " ," & Namecol & " "
            End Function

            Public ReadOnly Property ErrorStatus As String Implements ILocation.ErrorStatus
                Get
                    Return ""
                End Get
            End Property

            Friend Overrides ReadOnly Property Tablename As String
                Get
                    Return "NotifyMachineGroups"
                End Get
            End Property

            Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
                ' The id is read as numeric, so a null column gives 0; a null Location gives an
                ' empty SName.
                ID = GetDbvalue(reader, IDCol, objType.dbnumeric)
                SName = GetDbvalue(reader, Namecol, objType.dbString)
            End Sub

            Protected Overrides ReadOnly Property IDCol As String
                Get
                    Return "NotifyMachineGroup_ID"
                End Get
            End Property
            Protected Overrides ReadOnly Property Namecol As String
                Get
                    ' The column is Location (DAL's NotifyMachineGroup.CancelLocation maps to it).
                    Return "Location"
                End Get
            End Property
        End Class
    End Namespace
End Namespace
