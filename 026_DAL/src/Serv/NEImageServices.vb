Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class NEImageServices
    Inherits NMService(Of NEImage)

#Region "Singleton implementation"

    Private Shared _inst As NEImageServices
    ''' <summary>
    ''' Lazily built on first read; the private constructor makes this the only entry point.
    ''' </summary>
    Shared ReadOnly Property Inst() As NEImageServices
        Get
            If _inst Is Nothing Then
                _inst = New NEImageServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As NEImage.lProp = NEImage.Prop
    ''' <summary>
    ''' Left empty, so the inherited GetAll runs without added joins or ordering.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)

    End Sub

End Class
End Namespace
