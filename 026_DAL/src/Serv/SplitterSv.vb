Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

''' <summary>
''' Singleton service for splitters. The empty AddToGetAll means get-all queries join no related
''' tables.
''' </summary>
Public Class SplitterSv : Inherits NMService(Of Splitter)
    Private Shared [_inst] As SplitterSv
    Dim prop As Splitter.XProp = OBJ.Splitter.Prop

    Public Shared ReadOnly Property [Inst]() As SplitterSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SplitterSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ' this function will autmatically be called to add 'includes' to all get all calls
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc
    End Sub
End Class
End Namespace
