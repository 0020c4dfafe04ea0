Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' The connection editors frmConnections opens: the PollMe editor shows and saves the
    ''' connection it was handed, as a PollMe UDP connection on the default port.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ConnectionEditorsTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub PollmeConnection_SavesTheHandedConnectionOnTheDefaultPort()
            Dim con As New NMConnection With {.DeviceName = "P" & SiteData.Tag, .IPAddress = "127.0.0.1"}
            Dim f = Show(New SelbeNor.frmPollmeConnection(con))
            Assert.Same(con, Ctl(Of BindingSource)(f, "NMConnectionBindingSource").DataSource)
            Click(f, "BarSave")
            Assert.True(f.IsDisposed)
            Dim db = NMConnection.DB.GetOneByPk(con.PrimaryKey)
            NMConnection.DB.Delete(db)
            Assert.Equal(NMApp.ConnectionTargets.PollmeUDP, db.Target)
            Assert.Equal(2347, db.ListeningPort)
        End Sub

    End Class

End Namespace
