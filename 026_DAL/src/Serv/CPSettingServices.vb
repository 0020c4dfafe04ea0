' Lazily created single service for CPSetting data; its get-all hook adds nothing, so rows are
' read without any parent joins.
Namespace Serv
Public Class CPSettingServices
    Inherits NMService(Of OBJ.CPSetting)

    Private Shared _inst As CPSettingServices
    Private prop As OBJ.CPSetting.lProp

    Public Shared ReadOnly Property Inst As CPSettingServices
        Get
            If _inst Is Nothing Then _inst = New CPSettingServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CPSetting.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

End Class
End Namespace
