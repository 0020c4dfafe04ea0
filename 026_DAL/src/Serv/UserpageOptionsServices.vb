Namespace Serv
Public Class UserpageOptionsServices
    Inherits NMService(Of OBJ.UserPageOption)
    Private Shared _inst As UserpageOptionsServices

    ''' <summary>
    ''' Created on first read and reused afterwards; the private constructor makes this property the
    ''' only way to obtain an instance.
    ''' </summary>
    Public Shared ReadOnly Property Inst() As UserpageOptionsServices
        Get
            If _inst Is Nothing Then
                _inst = New UserpageOptionsServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.UserPageOption.lProp
    Private Sub New()
        prop = OBJ.UserPageOption.Prop
    End Sub

    ''' <summary>
    ''' Empty override, so nothing is added to the join info passed in.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)

    End Sub

    Public Function SampleFunction() As List(Of OBJ.UserPageOption)
        Dim dataobj As OBJ.UserPageOption = New OBJ.UserPageOption()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = dataobj.SqlData
        ' Queries with the SqlData of a freshly constructed UserPageOption and returns
        ' GetListFromQuery's list unchanged.
        Return GetListFromQuery(dataobj.SqlData)
    End Function

End Class
End Namespace
