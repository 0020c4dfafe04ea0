' Provides one shared EmailCreator for reports, created on first use from the email settings
' record that EmailSetting.DB.GetOne returns; the private constructor means all callers go through
' Inst.
Imports DAL.OBJ
Imports SQLLib.Serv

Namespace DevReportStuff

    Public Class EmailCreator
        Inherits DORMERIX.Email.EmailCreator

        Private Shared _inst As EmailCreator

        Public Shared ReadOnly Property Inst As EmailCreator
            Get
                If _inst Is Nothing Then _inst = New EmailCreator
                Return _inst
            End Get
        End Property

        Private Sub New()
            MyBase.New(EmailSetting.DB.GetOne)
        End Sub
    End Class
End Namespace
