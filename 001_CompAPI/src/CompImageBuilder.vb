' Holds a lazily created shared builder for CompImageL lists, and its only override supplies the
' filter. A non-null argument is converted with CLng and used as the incident id: 42 gives " Where
' CompIncindent_ID = 42". Nothing gives an empty clause.
Imports CompAPI.Database.DeserialObjects
Imports CompAPI.Database.ListBuilders
Imports CompAPI.Database.LogicObjects

Friend Class CompImageBuilder
    Inherits ListBuilder(Of CompImageL)
    Private Shared _inst As CompImageBuilder
    Public Sub New()
    End Sub
    Friend Shared ReadOnly Property Inst As CompImageBuilder
        Get
            ' The constructor is Public, so this property shares one instance only among callers
            ' that go through Inst.
            If _inst Is Nothing Then
                _inst = New CompImageBuilder
            End If
            Return _inst
        End Get
    End Property
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            Dim ID As Long = CLng(whereobj)
            GetWhereandorder = " Where CompIncindent_ID = " & ID.ToString
        Else
            Return ""
        End If
    End Function
End Class
