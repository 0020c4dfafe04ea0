Imports Xunit

Namespace DalnoRoTests

    ''' <summary>The login's Add Server dialog (frmAddServer) tests the server being added before it lists it in ServerList.xml.</summary>
    <Collection("DAL database")>
    Public Class AddServerTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        ''' <summary>Opens the dialog as the login's Add Server button does, types the alias and address and saves; answers its message box.</summary>
        Private Shared Function Add(name As String, address As String, ByRef said As String) As DialogResult
            ' result holds what ShowDialog returned. text holds the message box text, read by
            ' reflection in the last handler.
            Dim result As DialogResult, text As String = Nothing
            FrontOffice.Answer(Sub() result = New DalnoRo.frmAddServer().ShowDialog(),
                               Sub(f)
                                   ' Each editor gets its value, and its EditValue binding is
                                   ' written at once, so the bound object holds the alias and
                                   ' address before Save runs.
                                   For Each e In {({"sAliasTextEdit", name}), ({"AddressTextEdit", address})}
                                       Dim ed = FrontOffice.Field(Of DevExpress.XtraEditors.TextEdit)(f, e(0))
                                       ed.EditValue = e(1)
                                       ed.DataBindings("EditValue").WriteValue()
                                   Next
                                   FrontOffice.ClickBar(f, "barSave")
                                   ' If Save leaves the dialog open, closing it makes ShowDialog
                                   ' return Cancel, which is what the unreachable case asserts.
                                   If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                               End Sub,
                               Sub(m)
                                   ' msgbox_text is a non-public instance field of the message box
                                   ' form. The ?. leaves text as Nothing when the box has no such
                                   ' field.
                                   text = CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(m))
                                   CalviLioTests.DialogAnswer.Click(m, "OK")
                               End Sub)
            said = text
            Return result
        End Function

        <Fact>
        Public Sub AddServer_RefusesAnUnreachableServer_AndAddsAReachableOne()
            ' The server list in the application path is deleted before and after, so the list
            ' holds only what this test adds.
            Dim file = IO.Path.Combine(New NMApp.Registry().ApplicationPath, "ServerList.xml")
            IO.File.Delete(file)
            Try
                Dim said As String = Nothing
                ' Nothing listens on a free port, so the dialog's connection test fails. It shows
                ' a message and the dialog ends with Cancel.
                Assert.Equal(DialogResult.Cancel, Add("Gone", "127.0.0.1," & TestSockSettings.FreePort(), said))
                Assert.False(String.IsNullOrEmpty(said))
                ' The fixture's port answers, so the server is saved and the dialog returns OK.
                Assert.Equal(DialogResult.OK, Add("Stand-in", "127.0.0.1," & _db.Port, said))

                Dim serr = "", def As NMLogic.ServerChooser.ServerIP = Nothing
                ' Only the reachable address is in the list; the refused one was never written.
                Assert.Equal({"127.0.0.1," & _db.Port}, NMLogic.ServerChooser.Inst.GetServerList(serr, def).Select(Function(s) s.ConnectString))
            Finally
                IO.File.Delete(file)
            End Try
        End Sub

    End Class

End Namespace
