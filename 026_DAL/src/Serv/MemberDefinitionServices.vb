' One shared service for member definition records; it adds no joins or ordering to inherited
' queries and offers a single lookup by member id.
Imports SQLLib
Namespace Serv
Public Class MemberDefinitionServices
    Inherits NMService(Of OBJ.MemberDefinition)
    'implement singleton
    Private Shared _inst As MemberDefinitionServices
    Private prop As OBJ.MemberDefinition.lProp = OBJ.MemberDefinition.Prop

    Public Shared ReadOnly Property Inst() As MemberDefinitionServices
        Get
            If _inst Is Nothing Then
                _inst = New MemberDefinitionServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    End Sub
    ''' <summary>
    ''' Filters on MemberId equal to memberid and passes the query to the inherited GetOne.
    ''' </summary>
    Public Function GetDefinition(ByVal memberid As String) As OBJ.MemberDefinition
        Dim tmpmg As New OBJ.MemberDefinition
        Dim sqlmg = tmpmg.SqlData
        sqlmg.Where(prop.MemberId, memberid)

        Return GetOne(tmpmg.SqlData)
    End Function

End Class
End Namespace
