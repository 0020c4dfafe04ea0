''' <summary>
''' A dialog that builds a CustomMessage for the given user, binds it to the form and saves it as a
''' pending message through one of three toolbar buttons. On load, the SMS and IM buttons are shown
''' only when a settings record is found and the user has a phone number or IM user name. Those
''' records stay in fields so the send handlers can copy their connection onto the message. Each
''' save path checks the connection, commits the binding, rejects empty text, saves and closes with
''' OK.
''' </summary>
Public Class frmSendmessage
    Private Reg As NMApp.Registry
    Private _nmu As DAL.OBJ.NMUser
    Private _uniqueid As Integer = 87324
    ''' <summary>
    ''' Set by SetButtonsVis; read by BarsendSMS_ItemClick, which can only run while the button is
    ''' visible, that is, when this is not Nothing.
    ''' </summary>
    Private _smsCon As DAL.OBJ.NeoGateSetting
    Private _imCon As DAL.OBJ.IMSettings


    Friend Sub New(ByVal Nmu As DAL.OBJ.NMUser)
        Me.InitializeComponent()
        _nmu = Nmu

        ' The message is seeded with the user and the client location before binding, so the
        ' editors start from those values.
        Dim CMSGS As New DAL.OBJ.CustomMessage
        CMSGS.NMUser_Parent = Nmu
        CMSGS.LocationName = NMApp.Registry.Inst.ClientLocation
        Me.CustomMessageBindingSource.DataSource = CMSGS
    End Sub
    Private Sub SetButtonsVis()
        _smsCon = DAL.OBJ.NeoGateSetting.DB.GetOneandParents(DAL.OBJ.NeoGateSetting.Prop.NMConnection_Parent)
        If _smsCon Is Nothing = True Then
            BarsendSMS.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            ' A gateway alone is not enough: a user with an empty phone number cannot be sent an
            ' SMS, so the button stays hidden.
            If _nmu.MobilePhone = "" Then
                BarsendSMS.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                BarsendSMS.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            End If

        End If

        _imCon = DAL.OBJ.IMSettings.DB.GetOneandParents(DAL.OBJ.IMSettings.Prop.NMConnection_Parent)
        If _imCon Is Nothing = True Then
            BarSendIM.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            If _nmu.IMUserName = "" Then
                BarSendIM.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                BarSendIM.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            End If

        End If
    End Sub
    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' Cancel lets the caller tell a plain close apart from a saved message.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Exit Sub
        End If
        ' EndEdit pushes the editors' pending values into the bound object, so the empty-text
        ' check sees what the user typed.
        Me.CustomMessageBindingSource.EndEdit()
        Dim CMSG As DAL.OBJ.CustomMessage = CustomMessageBindingSource.DataSource

        If CMSG.MessageInfo = "" Then
            MsgBox("Please enter a valid Message  ")
            Exit Sub
        End If
        ' Unlike the SMS and IM paths, no NMConnection_Parent is assigned here.
        CMSG.MessageCompleted = False

        DAL.OBJ.CustomMessage.DB.SaveObject(CMSG)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmSendmessage_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmLocationName_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Visibility is decided once per load, so settings that change while the dialog is open
        ' are not picked up.
        SetButtonsVis()

    End Sub

    Private Sub BarsendSMS_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarsendSMS.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Exit Sub
        End If
        Me.CustomMessageBindingSource.EndEdit()

        Dim CMSG As DAL.OBJ.CustomMessage = CustomMessageBindingSource.DataSource

        If CMSG.MessageInfo = "" Then
            MsgBox("Please enter a valid Message  ")
            Exit Sub
        End If
        ' The message takes the SMS gateway's connection, which marks the channel it is sent
        ' through.
        CMSG.NMConnection_Parent = _smsCon.NMConnection_Parent
        CMSG.MessageCompleted = False

        DAL.OBJ.CustomMessage.DB.SaveObject(CMSG)
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub BarSendIM_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendIM.ItemClick
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then
            MsgBox("No Connection")
            Exit Sub
        End If
        Me.CustomMessageBindingSource.EndEdit()

        Dim CMSG As DAL.OBJ.CustomMessage = CustomMessageBindingSource.DataSource

        If CMSG.MessageInfo = "" Then
            MsgBox("Please enter a valid Message  ")
            Exit Sub
        End If
        ' Same as the SMS path, but with the IM settings' connection.
        CMSG.NMConnection_Parent = _imCon.NMConnection_Parent
        CMSG.MessageCompleted = False

        DAL.OBJ.CustomMessage.DB.SaveObject(CMSG)
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
End Class
