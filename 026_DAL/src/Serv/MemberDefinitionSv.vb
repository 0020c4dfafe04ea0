Namespace Serv
Public Class MemberDefinitionSv
    Inherits NMService(Of OBJ.MemberDefinition)


    Private Shared _inst As MemberDefinitionSv
    Private prop As OBJ.MemberDefinition.XProp = OBJ.MemberDefinition.Prop

    Public Shared ReadOnly Property Inst As MemberDefinitionSv
        Get
            If _inst Is Nothing Then _inst = New MemberDefinitionSv
            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    ''' <summary>
    ''' No joins or ordering are added here.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub


    ''' <summary>
    ''' Returns the definition for memberid, or whatever GetOne yields when none matches. No order
    ''' is set, so if several rows match, which one comes back is not fixed by this query.
    ''' </summary>
    Public Function GetDefinition(memberid As String) As OBJ.MemberDefinition

        Dim obj As New OBJ.MemberDefinition
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        With sqldata
            .Where(prop.MemberId, memberid)
            Dim outobj As DAL.OBJ.MemberDefinition = Nothing
            outobj = Me.GetOne(obj.SqlData())
            Return outobj
        End With

    End Function


End Class
End Namespace
