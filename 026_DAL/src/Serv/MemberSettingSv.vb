Namespace Serv
Public Class MemberSettingSv
    Inherits NMService(Of OBJ.MemberSetting)
    Private Shared _inst As MemberSettingSv
    Private prop As OBJ.MemberSetting.XProp = OBJ.MemberSetting.Prop

    Public Shared ReadOnly Property Inst As MemberSettingSv
        Get
            If _inst Is Nothing Then _inst = New MemberSettingSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' Lists all member settings from a query with no filters.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.MemberSetting)
        Dim obj As New OBJ.MemberSetting
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        Return GetListFromQuery(obj.SqlData())
    End Function
    ''' <summary>
    ''' Returns the first settings row. If there is no row and no error, it returns a fresh
    ''' MemberSetting; if the query reports an error, it returns Nothing. This lets callers tell a
    ''' failed read apart from an empty table.
    ''' </summary>
    Public Function GetSettings() As OBJ.MemberSetting
        Dim obj As New OBJ.MemberSetting
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        ' GetListwithError fills errstr, and the checks below treat it staying empty as success.
        Dim errstr As String = ""
        Dim outl As List(Of OBJ.MemberSetting) = GetListwithError(sqldata.GetMe, errstr)
        If outl.Count > 0 Then
            Return outl(0)
        Else
            If errstr = "" Then
                Return New OBJ.MemberSetting
            Else
                Return Nothing
            End If
        End If
    End Function

End Class
End Namespace
