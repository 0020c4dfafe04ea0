' Provides a single lazily created email creator. Its base EmailCreator is configured from the
' email settings record returned by GetOne, and the private constructor makes Inst the only way to
' obtain it.
Imports System.Net.Mail
Imports DORMERIX.Email
Imports ALTEVIA.DORMERIXExceptionMgr
Imports GPI.Email

Namespace Messaging
    Public Class DevEmailCreator
        Inherits DORMERIX.Email.EmailCreator
        Private Shared _Inst As DevEmailCreator
        Public Shared ReadOnly Property Inst As DevEmailCreator
            Get
                If _Inst Is Nothing Then
                    _Inst = New DevEmailCreator
                End If
                Return _Inst
            End Get
        End Property

        Private Sub New()
            MyBase.New(DAL.OBJ.EmailSetting.DB.GetOne())
        End Sub


    End Class
End Namespace
