' Exposes Splitter rows through NMService via the Inst singleton. AddToGetAll has an empty body,
' so no joins or ordering are added to the base GetAll query.
Imports SQLLib
Namespace Serv
Public Class SplitterServices
    Inherits NMService(Of OBJ.Splitter)
    Private Shared _inst As SplitterServices
    Public Shared ReadOnly Property Inst() As SplitterServices
        Get
            If _inst Is Nothing Then
                _inst = New SplitterServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.Splitter.lProp
    Private Sub New()
        prop = OBJ.Splitter.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub

End Class
End Namespace
