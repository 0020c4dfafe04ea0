Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The connection editors frmConnections opens: each kind of connection opens its own editor,
    ''' which saves it (the PollMe editor as a PollMe UDP connection on the default port), and a saved
    ''' iServ connection reopens in the iServ editor with its settings.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ConnectionEditorsTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub PollmeConnection_SavesTheHandedConnectionOnTheDefaultPort()
            ' The editor is handed a connection that was never saved. Its PrimaryKey is read after
            ' Save, which shows that the editor saves this very instance.
            Dim con As New NMConnection With {.DeviceName = "P" & SiteData.Tag, .IPAddress = "127.0.0.1"}
            Dim f = Show(New SelbeNor.frmPollmeConnection(con))
            ' Assert.Same shows that the editor binds the handed object itself and not a copy.
            Assert.Same(con, Ctl(Of BindingSource)(f, "NMConnectionBindingSource").DataSource)
            Click(f, "BarSave")
            ' Save both closes and disposes the editor.
            Assert.True(f.IsDisposed)
            Dim db = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            ' The row is deleted before the asserts so that it is gone even when one of them
            ' fails.
            NMConnection.DB.Delete(db)
            Assert.Equal(NMApp.ConnectionTargets.PollmeUDP, db.Target)
            ' The test set neither the target nor the port, so PollmeUDP and 2347 come from the
            ' editor.
            Assert.Equal(2347, db.ListeningPort)
        End Sub

        ''' <summary>
        ''' Each kind of connection the list's Edit tells apart opens its own editor (after the
        ''' Administrator sign-in), and the editor's Save stores the edited connection.
        ''' </summary>
        <Theory>
        <InlineData(NMApp.ConnectionType.Net2Interface, 0, 0, "SelbeNor.frmNet2InterfaceConEdit")>
        <InlineData(NMApp.ConnectionType.TagInterface, 0, 0, "SelbeNor.frmTagReaderConnection")>
        <InlineData(NMApp.ConnectionType.LMIPInterface, 0, 0, "SelbeNor.frmPollmeConnection")>
        <InlineData(0, NMApp.ConnectionTargets.WebOutput, 0, "SelbeNor.frmWebOutPutEdit")>
        <InlineData(0, NMApp.ConnectionTargets.Sensor, 0, "SelbeNor.frmSensorConnection")>
        <InlineData(0, NMApp.ConnectionTargets.IServInterface, NMApp.Devices.DectProtocolTypes.GSPACTOsCV2Protocol, "SelbeNor.frmIServConnection")>
        <InlineData(0, NMApp.ConnectionTargets.IServInterface, NMApp.Devices.DectProtocolTypes.Kirk, "DalnoRo.frmNMConnectionEdit")>
        <InlineData(0, NMApp.ConnectionTargets.MobileGateway, 0, "SelbeNor.frmMobileConnectionEdit")>
        <InlineData(0, NMApp.ConnectionTargets.Socket, 0, "DalnoRo.frmNMConnectionEdit")>
        <InlineData(0, NMApp.ConnectionTargets.Pager, 0, "SelbeNor.frmPagerConnectionEdit")>
        <InlineData(0, NMApp.ConnectionTargets.SmsGateway, 0, "SelbeNor.frmNeogateSMSSettings")>
        <InlineData(0, NMApp.ConnectionTargets.Printer, 0, "DalnoRo.frmPrinterConnection")>
        <InlineData(0, NMApp.ConnectionTargets.Computers, 0, "DalnoRo.frmNMConnectionEdit")>
        Public Sub Connections_EditOpensTheEditorOfEachKind_WhichSavesTheConnection(type As NMApp.ConnectionType, target As NMApp.ConnectionTargets, protocol As NMApp.Devices.DectProtocolTypes, editor As String)
            ' Each data row sets either a connection type or a target and leaves the other at 0.
            ' The protocol only tells the two iServ rows apart: GSPACTOsCV2 opens
            ' frmIServConnection, and Kirk opens the generic DalnoRo editor.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "edit " & SiteData.Tag, .ConnectionType = type, .Target = target,
                                                                 .DectProtocolType = protocol, .IPAddress = "127.0.0.1"})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' The saved connection's grid row is found by primary key, since its position in the
            ' list is not known. Pump then lets the focus change be handled before Edit is
            ' clicked.
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), NMConnection).PrimaryKey) = CInt(c.PrimaryKey))
            Pump()
            ' Both values are set inside the dialog handler and are checked only after Answering
            ' returns.
            Dim shown As String = Nothing, failed As Exception = Nothing
            Dim newName = "saved " & SiteData.Tag
            ' The handlers follow the dialogs in the order they open: the sign-in, then the
            ' editor, then a message answered with OK.
            Answering(Sub() Click(f, "barEditButton"),
                      AddressOf SignIn,
                      Sub(d)
                          shown = d.GetType.FullName
                          ' An exception is stored instead of thrown, so the editor is still
                          ' closed and the failure surfaces at Assert.Null.
                          Try
                              ' The SMS gateway editor binds the gateway settings, which hold their connection.
                              Dim edited = If(TypeOf d Is SelbeNor.frmNeogateSMSSettings,
                                              CType(Ctl(Of BindingSource)(d, "NeoGateSettingBindingSource").DataSource, NeoGateSetting).NMConnection_Parent,
                                              CType(Ctl(Of BindingSource)(d, "NMConnectionBindingSource").DataSource, NMConnection))
                              ' The database must hold this new name afterwards, which shows that
                              ' Save wrote the bound object.
                              edited.DeviceName = newName
                              Click(d, "BarSave")
                          Catch ex As Exception
                              failed = ex
                          End Try
                          ' Some editors close themselves on Save, so only an editor that is still
                          ' open is closed here.
                          If d.Visible Then d.Close()
                      End Sub,
                      Sub(m) CalviLioTests.DialogAnswer.Click(m, "OK"))
            Assert.Null(failed)
            ' Full type names tell the SelbeNor editors apart from the DalnoRo ones.
            Assert.Equal(editor, shown)
            Assert.Equal(newName, NMConnection.DB.GetOneByPk(c.PrimaryKey).DeviceName)
        End Sub

        <Fact>
        Public Sub IServConnection_SavedSettingsReopenInTheIServEditor()
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "iServ " & SiteData.Tag, .Target = NMApp.ConnectionTargets.IServInterface,
                                                                 .DectProtocolType = NMApp.Devices.DectProtocolTypes.GSPACTOsCV2Protocol})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Dim gv = Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1")
            ' Each call focuses the row again, opens the editor through the sign-in, runs act on
            ' it and returns the editor's type. The row is looked up afresh on every call because
            ' the list may be reloaded after the first save.
            Dim edit = Function(act As Action(Of Form)) As Type
                           gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), NMConnection).PrimaryKey) = CInt(c.PrimaryKey))
                           Pump()
                           Dim shown As Type = Nothing
                           Answering(Sub() Click(f, "barEditButton"), AddressOf SignIn, Sub(d)
                                                                                          shown = d.GetType
                                                                                          act(d)
                                                                                          If d.Visible Then d.Close()
                                                                                      End Sub)
                           Return shown
                       End Function
            edit(Sub(d)
                     ' Single also checks that the editor binds exactly one connection.
                     Dim e = Rows(Of NMConnection)(d, "NMConnectionBindingSource").Single()
                     e.ListeningPort = 5999
                     e.IPAddress = "127.0.0.1"
                     Click(d, "barSave")
                 End Sub)
            Dim reopened As NMConnection = Nothing
            ' The second opening must again be the iServ editor, and it must show the port and
            ' address saved by the first opening.
            Assert.Equal(GetType(SelbeNor.frmIServConnection), edit(Sub(d) reopened = Rows(Of NMConnection)(d, "NMConnectionBindingSource").Single()))
            Assert.Equal(5999, reopened.ListeningPort)
            Assert.Equal("127.0.0.1", reopened.IPAddress)
        End Sub

        <Fact>
        Public Sub TagReaderConnection_ServerTypeShowsTheListeningPort()
            Dim c = New NMConnection With {.DeviceName = "tag " & SiteData.Tag, .ConnectionType = NMApp.ConnectionType.TagInterface,
                                           .TagReaderSocketTypes = NMApp.Devices.Tags.TagSocketType.ServerOnly}
            Dim f = Show(New SelbeNor.frmTagReaderConnection(c))
            ' A server-only tag socket is expected to show the listening port item.
            Assert.Equal(DevExpress.XtraLayout.Utils.LayoutVisibility.Always, Ctl(Of DevExpress.XtraLayout.LayoutControlItem)(f, "ItemForListeningPort").Visibility)
        End Sub

    End Class

End Namespace
