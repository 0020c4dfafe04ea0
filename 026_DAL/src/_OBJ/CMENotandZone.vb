' Pairs one CMENotification with one CMeZone, both set by the constructor and held in public
' fields.
Namespace OBJ
Public Class CMENotandZone
    Public CMENotification As CMENotification
    Public CmeZone As CMeZone

    Public Sub New(CMENotification As CMENotification, CmeZone As CMeZone)
        Me.CMENotification = CMENotification
        Me.CmeZone = CmeZone
    End Sub
End Class
End Namespace
