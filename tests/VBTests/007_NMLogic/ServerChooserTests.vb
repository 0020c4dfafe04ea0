Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' The login's server list, built from the registry's ServerName when ServerList.xml is missing.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ServerChooserTests

        <Fact>
        Public Sub GetServerList_BuildsTheDefaultFromAServerNameWithoutAnInstance()
            ' The fixture writes ServerName as "127.0.0.1,<port>", with no \instance.
            Dim reg As New NMApp.Registry
            ' ServerList.xml is deleted first so GetServerList has no file and must build its list
            ' from the registry's ServerName.
            Dim file = IO.Path.Combine(reg.ApplicationPath, "ServerList.xml")
            IO.File.Delete(file)
            Try
                Dim serr = "", def As NMLogic.ServerChooser.ServerIP = Nothing
                Dim lst = NMLogic.ServerChooser.Inst.GetServerList(serr, def)
                ' Exactly one server is expected, and its ConnectString equals ServerName
                ' unchanged.
                Assert.Equal(reg.ServerName, Assert.Single(lst).ConnectString)
            Finally
                ' Deleted again so any file left behind does not change what other tests read.
                IO.File.Delete(file)
            End Try
        End Sub

        <Fact>
        Public Sub SaveServers_PutsTheDefaultTheFileKeepsInTheRegistry()
            Dim reg As New NMApp.Registry
            Dim file = IO.Path.Combine(reg.ApplicationPath, "ServerList.xml")
            Try
                ' Both entries are marked default. The test expects the first, A, to stay default
                ' and its address to be written to the registry's ServerName.
                Dim a As New NMLogic.ServerChooser.ServerIP("", "10.0.0.1", "A") With {.IsDefault = True}
                Dim b As New NMLogic.ServerChooser.ServerIP("", "10.0.0.2", "B") With {.IsDefault = True}
                Dim serr = ""
                NMLogic.ServerChooser.Inst.SaveServers(New List(Of NMLogic.ServerChooser.ServerIP) From {a, b}, reg, serr)
                Assert.True(a.IsDefault)
                Assert.Equal("10.0.0.1", reg.ServerName)
            Finally
                IO.File.Delete(file)
            End Try
        End Sub

    End Class

End Namespace
