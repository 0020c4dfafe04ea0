' Reads every stored connection of type EmailIn and wraps each in a Settings object. The wrappers
' come back as a new list, in the order the data layer returns the connections. DbHandler is
' reached through a lazily created shared instance.
Imports GPI

Namespace Emails.Pop3
Public Class DbHandler
    Private Shared _inst As DbHandler
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Created on first access and reused afterwards; the public constructor still allows separate
    ''' instances.
    ''' </summary>
    Public Shared ReadOnly Property Inst() As DbHandler
        Get
            If _inst Is Nothing Then
                _inst = New DbHandler
            End If
            Return _inst
        End Get
    End Property

    Public Function GetPop3Connections() As List(Of Settings)
        Dim lst = DAL.OBJ.NMConnection.DB.GetConnectionsByType(NMApp.ConnectionType.EmailIn)
        Dim llist As New List(Of Settings)
        Dim idx As Integer = 0
        Dim set1 As Settings
        For Each co In lst
            set1 = New Settings(co)
            llist.Add(set1)
            idx += 1
        Next
        Return llist

    End Function

End Class
End Namespace
