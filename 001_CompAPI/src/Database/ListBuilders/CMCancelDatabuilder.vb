Imports CompAPI.Database.ListBuilders
Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton that reads cancellation rows for one member from the last three months.
''' </summary>
Friend Class CMCancelDatabuilder
    Inherits ListBuilder(Of CMCancelDataL)
    Private Shared _inst As CMCancelDatabuilder

    Friend Shared ReadOnly Property Inst As CMCancelDatabuilder
        Get
            If _inst Is Nothing Then
                _inst = New CMCancelDatabuilder
            End If
            Return _inst
        End Get
    End Property

    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            ' This starting value is always overwritten by one of the branches below.
            Dim str As String = "'"
            ' A Membereventstring also limits the rows to its comma-separated NotifyEvent_ID list,
            ' which is inserted verbatim. Any other object is treated as a plain member id.
            ' Apostrophes are doubled in both cases.
            Dim nvstr As NotifyEventBuilder.Membereventstring = TryCast(whereobj, NotifyEventBuilder.Membereventstring)
            If nvstr IsNot Nothing Then
                str = " Where MemberId = '" & Replace(nvstr.Memberid, "'", "''") & "'"
                str += "and NotifyEvent_ID In(" & nvstr.EventPKs & ")"
            Else
                str = " Where MemberId = '" & Replace(whereobj.ToString, "'", "''") & "'"
            End If
            ' The cutoff is calculated from Now on every call, so the three-month window moves
            ' forward with time.
            str = str & " and CancelDate >= '" & SQLDate(Now.AddMonths(-3)) & "'"
            Return str
        Else
            Return ""
        End If
    End Function
End Class
End Namespace
