' Reads the client settings record through one shared service that Inst creates on first use.
Imports DAL.OBJ
Namespace Serv
Public Class ClientSettingSv
Inherits NMService(Of ClientSetting)
    Private Shared _inst As ClientSettingSv
    Private prop As ClientSetting.XProp
    Public Shared ReadOnly Property Inst() As ClientSettingSv
        Get
            If _inst Is Nothing Then _inst = New ClientSettingSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = ClientSetting.Prop
    End Sub

    Public Function SampleFunction() As List(Of ClientSetting)
        With GetNewJoin()
            Return GetListFromQuery(.GetMe)

        End With


    End Function

    Public Function GetSetting() As DAL.OBJ.ClientSetting


        ' GetOne is called without a query. When it finds nothing, a new in-memory ClientSetting
        ' is returned, so GetSetting never returns Nothing.
        Dim obj = MyBase.GetOne()
        If obj Is Nothing Then
            obj = New OBJ.ClientSetting
        End If
        Return obj
    End Function


End Class

End Namespace
