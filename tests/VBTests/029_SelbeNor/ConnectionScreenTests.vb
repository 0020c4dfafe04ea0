Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Connections and devices: the connection list opens each connection's own editor, toggles and
    ''' deletes connections, and the diagnostics screen grades each connection by its newest logged
    ''' activity.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ConnectionScreenTests
        Inherits ScreenTestBase

        ''' <summary>
        ''' Finds the grid row whose object has the given primary key and focuses it. First throws
        ''' if the row is missing, which fails the test at that point. Pump lets the focus change be
        ''' processed before any bar button is clicked.
        ''' </summary>
        Private Shared Sub Focus(gv As DevExpress.XtraGrid.Views.Grid.GridView, pk As Object)
            gv.FocusedRowHandle = Enumerable.Range(0, gv.RowCount).First(Function(i) CInt(CType(gv.GetRow(i), GPI.IPK).PrimaryKey) = CInt(pk))
            Pump()
        End Sub

        <Fact>
        Public Sub Connections_EditOfADatabaseConnectionOpensItsDialog_WhichSavesTheMessageSource()
            ' A connection of the Database type is edited through its own DBSourceConnection
            ' record rather than through the NMConnection fields.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "Loyalty DB", .ConnectionType = NMApp.ConnectionType.Database})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), c.PrimaryKey)
            Dim shown As Type = Nothing
            ' Editing a connection asks for an Administrator sign-in first.
            Answering(Sub() Click(f, "barEditButton"),
                      AddressOf SignIn,
                      Sub(d)
                          shown = d.GetType
                          ' The dialog binds exactly one DBSourceConnection, and the server and
                          ' database name are filled in before saving.
                          Dim ds = Rows(Of DBSourceConnection)(d, "DBSourceConnectionBindingSource").Single()
                          ds.ServerName = "127.0.0.1"
                          ds.Database = "Loyalty"
                          Click(d, "barSave")
                      End Sub)
            Assert.Equal(GetType(SelbeNor.frmDataBaseConnection), shown)
            ' The source row is read back through the connection it belongs to, then deleted so
            ' that it does not outlive the test.
            Dim back = DBSourceConnection.DB.GetDBSourceConnection(c)
            Assert.NotNull(back)
            Assert.Equal("Loyalty", back.Database)
            DBSourceConnection.DB.Delete(back)
        End Sub

        <Theory>
        <InlineData(NMApp.ConnectionType.CashTraxInterface, 0, "frmCashTraxConnection")>
        <InlineData(0, NMApp.ConnectionTargets.IPOutput, "frmIPOutputEdit")>
        <InlineData(0, NMApp.ConnectionTargets.Email, "frmEmailConnectionSettings")>
        <InlineData(0, NMApp.ConnectionTargets.IServInterface, "frmIServConnection")>
        Public Sub Connections_EditOpensTheEditorOfTheConnectionsTypeOrTarget(type As NMApp.ConnectionType, target As NMApp.ConnectionTargets, editor As String)
            ' The e-mail connection's settings start from the report mail settings.
            Saved(EmailSetting.DB, New EmailSetting With {.SettingType = NMApp.Misc.EmailSettingType.ReportMaster, .SMTPServer = "127.0.0.1"})
            ' Every data row sets GSPACTOsCV2 so that the iServ target reaches frmIServConnection.
            ' On the other rows the protocol is expected not to matter.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "edit " & editor, .ConnectionType = type, .Target = target,
                                                                 .DectProtocolType = NMApp.Devices.DectProtocolTypes.GSPACTOsCV2Protocol})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), c.PrimaryKey)
            Dim shown As Type = Nothing
            Answering(Sub() Click(f, "barEditButton"),
                      AddressOf SignIn,
                      Sub(d)
                          shown = d.GetType
                          d.Close()
                      End Sub)
            ' The null-conditional turns a dialog that never opened into a failed comparison
            ' instead of a NullReferenceException.
            Assert.Equal("SelbeNor." & editor, shown?.FullName)
        End Sub

        <Fact>
        Public Sub Connections_EditOfAPop3ServerConnectionOpensTheGenericEditor()
            ' A POP3 server target is expected to have no editor of its own.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "pop3 " & SiteData.Tag, .Target = NMApp.ConnectionTargets.POP3Server})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), c.PrimaryKey)
            Dim shown As Type = Nothing
            Answering(Sub() Click(f, "barEditButton"),
                      AddressOf SignIn,
                      Sub(d)
                          shown = d.GetType
                          d.Close()
                      End Sub)
            Assert.Equal(GetType(DalnoRo.frmNMConnectionEdit), shown)
        End Sub

        <Fact>
        Public Sub Connections_EnableTogglesTheSavedFlag_AndDeleteRemovesTheConnection()
            ' The connection starts enabled, so a single click must turn the saved flag off.
            Dim c = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "toggle " & SiteData.Tag, .Enabled = True})
            Dim f = Open(Of SelbeNor.frmConnections)()
            Focus(Ctl(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1"), c.PrimaryKey)
            ' Like Edit, the toggle asks for an Administrator sign-in first.
            Answering(Sub() Click(f, "BarEnable"), AddressOf SignIn)
            Assert.False(NMConnection.DB.GetOneByPk(c.PrimaryKey).Enabled)
            ' The button caption switches to offer the opposite action.
            Assert.Equal("Enable Connection", Ctl(Of DevExpress.XtraBars.BarItem)(f, "BarEnable").Caption)

            ' Delete asks for the Yes confirmation before the sign-in, which is the reverse of
            ' Edit's order.
            Answering(Sub() Click(f, "barDeleteButton"), Sub(d) CalviLioTests.DialogAnswer.Click(d, "Yes"), AddressOf SignIn)
            Assert.Null(NMConnection.DB.GetOneByPk(c.PrimaryKey))
        End Sub

        <Fact>
        Public Sub ConnectionDiagnostics_GradesEachConnectionByItsNewestActivity()
            ' There are four connections: three with one activity log each, at different ages, and
            ' one with none.
            Dim fresh = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "diag fresh"})
            Dim slow = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "diag slow"})
            Dim stale = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "diag stale"})
            Dim quiet = Saved(NMConnection.DB, New NMConnection With {.DeviceName = "diag quiet"})
            ' The log ages are 1, 8 and 30 minutes. The log type differs between rows, but each
            ' log is its connection's only entry and so its newest.
            Saved(ActivityLog.DB, New ActivityLog With {.NMConnection_ID = CInt(fresh.PrimaryKey), .MessageType = NMApp.ActivityLogType.Received, .Date_Time = Now.AddMinutes(-1), .Message = "a"})
            Saved(ActivityLog.DB, New ActivityLog With {.NMConnection_ID = CInt(slow.PrimaryKey), .MessageType = NMApp.ActivityLogType.Sent, .Date_Time = Now.AddMinutes(-8), .Message = "b"})
            Saved(ActivityLog.DB, New ActivityLog With {.NMConnection_ID = CInt(stale.PrimaryKey), .MessageType = NMApp.ActivityLogType.Received, .Date_Time = Now.AddMinutes(-30), .Message = "c"})
            Dim reg As New NMApp.Registry
            ' With the stale setting at 5 minutes, the test expects 1 minute to grade OK, 8
            ' minutes Slowing and 30 minutes STALE.
            reg.DiagnosticStaleMinutes = 5

            Dim f = Open(Of SelbeNor.frmConnectionDiagnostics)()
            ' The grid rows are ConnRow objects, and only their Connection and Status are read.
            Dim graded = Rows(Of SelbeNor.frmConnectionDiagnostics.ConnRow)(f, "ConnBindingSource")
            Assert.Equal("OK", graded.Single(Function(r) r.Connection = "diag fresh").Status)
            Assert.StartsWith("Slowing", graded.Single(Function(r) r.Connection = "diag slow").Status)
            Assert.StartsWith("STALE", graded.Single(Function(r) r.Connection = "diag stale").Status)
            ' A connection without any log is graded No data.
            Assert.StartsWith("No data", graded.Single(Function(r) r.Connection = "diag quiet").Status)
            ' Problems (no data and stale) are listed first.
            Assert.True(graded.FindIndex(Function(r) r.Connection = "diag quiet") < graded.FindIndex(Function(r) r.Connection = "diag fresh"))
        End Sub
    End Class

End Namespace
