Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The connection editors frmConnections opens for the mobile gateway, the NeoGate SMS gateway
    ''' and the Net2 interface: each saves the connection it was handed, with its own settings.
    ''' </summary>
    <Collection("DAL database")>
    Public Class GatewayEditorTests
        Inherits MzScreenTestBase

        ''' <summary>
        ''' Reads the message form's private msgbox_text by reflection; Nothing when the form has no
        ''' such field.
        ''' </summary>
        Private Shared Function Text(m As Form) As String
            Return CStr(m.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(m))
        End Function

        <Fact>
        Public Sub MobileConnectionEdit_RefusesAnAddressNoPushCanReach_AndSavesTheConnectionAndHandsetSettings()
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Push " & SiteData.Tag, .IPAddress = "127.0.0.1"})
            Dim f = Show(New SelbeNor.frmMobileConnectionEdit(con))
            Dim edited = Rows(Of NMConnection)(f, "NMConnectionBindingSource").Single()
            Dim said As New List(Of String)
            edited.IPAddress = "0.0.0.0"
            Answering(Sub() Click(f, "barSave"), Sub(m)
                                                     said.Add(Text(m))
                                                     CalviLioTests.DialogAnswer.Click(m, "OK")
                                                 End Sub)
            ' Single: the refusal shows exactly one message.
            Assert.Contains("listen on every interface", said.Single())
            ' The form stays open and the stored address is unchanged.
            Assert.False(f.IsDisposed)
            Assert.Equal("127.0.0.1", NMConnection.DB.GetOneByPk(con.PrimaryKey).IPAddress)

            edited.IPAddress = "127.0.0.2"
            ' The reminder value goes to the registry, read back below as MobileReminderNotifyMs.
            Ctl(Of Control)(f, "ReminderNotifyTextEdit").Text = "4000"
            Answering(Sub() Click(f, "barSave"), Sub(m)
                                                     said.Add(Text(m))
                                                     CalviLioTests.DialogAnswer.Click(m, "OK")
                                                 End Sub)
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' The restart notice is the last message of the second save.
            Assert.Contains("MUST BE RESTARTED", said.Last())
            Dim back = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            Assert.Equal("127.0.0.2", back.IPAddress)
            ' The connection was saved with no target; saving from this editor makes it MobileApp.
            Assert.Equal(NMApp.ConnectionTargets.MobileApp, back.Target)
            Dim reg As New NMApp.Registry
            ' ReadAll loads the stored registry values into the new Registry object.
            reg.ReadAll()
            Assert.Equal(4000, reg.MobileReminderNotifyMs)
        End Sub

        <Fact>
        Public Sub NeogateSmsSettings_SavesTheGatewaySettingsWithTheirConnection()
            Dim con = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Sms " & SiteData.Tag, .Target = NMApp.ConnectionTargets.SmsGateway})
            Dim f = Show(New SelbeNor.frmNeogateSMSSettings(con))
            Dim st = Rows(Of NeoGateSetting)(f, "NeoGateSettingBindingSource").Single()
            st.UserId = "gate"
            st.SMSPortNo = 3
            ' The gateway's address and port are the connection's.
            Dim port = Ctl(Of DevExpress.XtraEditors.SpinEdit)(f, "IPPortSpinEdit")
            ' Setting EditValue alone does not reach the connection; WriteValue on the first
            ' binding pushes 5038 into its bound property before the save.
            port.EditValue = 5038
            port.DataBindings(0).WriteValue()
            Click(f, "BarSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' GetNeoGate finds the gateway settings saved for this connection.
            Dim back = NeoGateSetting.DB.GetNeoGate(con)
            Assert.NotNull(back)
            ' Deleted before the asserts, which use the values already read.
            NeoGateSetting.DB.Delete(back)
            Assert.Equal("gate", back.UserId)
            Assert.Equal(3, back.SMSPortNo)
            ' The port spin edit is bound to the connection's RemotePort.
            Assert.Equal(5038, NMConnection.DB.GetOneByPk(con.PrimaryKey).RemotePort)
        End Sub

        <Fact>
        Public Sub Net2InterfaceEdit_SavesTheConnectionAsANet2Interface()
            ' The connection is not saved beforehand; the editor's save stores it and gives it the
            ' key read below.
            Dim con As New NMConnection With {.DeviceName = "Net2 " & SiteData.Tag, .IPAddress = "127.0.0.1"}
            Dim f = Show(New SelbeNor.frmNet2InterfaceConEdit(con))
            Rows(Of NMConnection)(f, "NMConnectionBindingSource").Single().RemotePort = 8025
            Click(f, "BarSave")
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Dim back = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            NMConnection.DB.Delete(back)
            ' The editor marks the connection as a Net2 interface.
            Assert.Equal(NMApp.ConnectionType.Net2Interface, back.ConnectionType)
            Assert.Equal(8025, back.RemotePort)
        End Sub

    End Class

End Namespace
