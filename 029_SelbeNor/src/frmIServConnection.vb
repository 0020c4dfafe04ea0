' Edits an iServ connection in a dialog. The constructor fixes the connection type, target, DECT
' protocol and pass-through flag, then binds either DBCloneMe of the passed connection or a new
' one. Save validates, saves and closes with OK, and Exit closes with Cancel. Callers read the
' result through GetConnection.
Imports DevExpress.XtraBars
Imports NMApp
Imports SQLLib

Public Class frmIServConnection
    Private _oldnmcon As DAL.OBJ.NMConnection

    Public Sub New(nmcon As DAL.OBJ.NMConnection)

        ' This call is required by designer.
        InitializeComponent()


        If nmcon IsNot Nothing Then
            _oldnmcon = nmcon
            ' These values are set on the caller's object itself before DBCloneMe, so the original
            ' also carries them even if the dialog is cancelled.
            nmcon.ConnectionType = ConnectionType.ISERV
            nmcon.Target = ConnectionTargets.PuronMobileDevice
            nmcon.DectProtocolType = Devices.DectProtocolTypes.IServ
            nmcon.IsPassThroughSource = False
            NMConnectionBindingSource.DataSource = nmcon.DBCloneMe()
        Else

            nmcon = New DAL.OBJ.NMConnection()
            nmcon.ConnectionType = ConnectionType.ISERV
            nmcon.Target = ConnectionTargets.PuronMobileDevice
            nmcon.DectProtocolType = Devices.DectProtocolTypes.IServ
            nmcon.IsPassThroughSource = False
            NMConnectionBindingSource.DataSource = nmcon
        End If
    End Sub

    Private Sub frmMobileConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' hide the control box so the window is closed through the bar buttons
        ControlBox = False
    End Sub

    Public ReadOnly Property GetConnection As DAL.OBJ.NMConnection
        Get
            ' Returns the bound object, so edits made through the binding show here.
            Return NMConnectionBindingSource.DataSource
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barSave.ItemClick
        Dim nmcon As DAL.OBJ.NMConnection = GetConnection
        If nmcon.IsValid Then

            If _oldnmcon IsNot Nothing Then
                ' Edits reach the caller's object only through this call, and the bound object is
                ' then saved either way.
                nmcon.DBCopymeToTarget(_oldnmcon)
            End If
            DAL.OBJ.NMConnection.DB.SaveObject(nmcon)
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' An invalid connection keeps the dialog open.
            MsgBox(nmcon.sError)
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
