' Email creator built from the single stored email setting, read once when the shared instance is
' first created.
Namespace Messaging
Public Class NMEmailBuilder
    Inherits DORMERIX.Email.EmailCreator
    Private Shared _inst As NMEmailBuilder
    Public Shared ReadOnly Property Inst() As NMEmailBuilder
        Get
            If _inst Is Nothing Then
                _inst = New NMEmailBuilder
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New(DAL.OBJ.EmailSetting.DB.GetOne)
    End Sub

End Class
End Namespace
