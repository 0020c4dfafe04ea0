' Gives access to ClientImage records through one shared instance that Inst creates on first use.
' SampleFunction builds a fresh join with GetNewJoin and runs it without a filter. No get-all hook
' is overridden here.
Imports DAL.OBJ
Namespace Serv
Public Class ClientImageSv
Inherits NMService(Of ClientImage)
    Private Shared _inst As ClientImageSv
    Private prop As ClientImage.XProp
    Public Shared ReadOnly Property Inst() As ClientImageSv
        Get
            If _inst Is Nothing Then _inst = New ClientImageSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = ClientImage.Prop
    End Sub

    Public Function SampleFunction() As List(Of ClientImage)
        With GetNewJoin()
            Return GetListFromQuery(.GetMe)

        End With


    End Function
End Class

End Namespace
