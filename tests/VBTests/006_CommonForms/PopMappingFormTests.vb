Imports System.Reflection
Imports CommonForms
Imports DevExpress.XtraBars
Imports NMLogic.Emails.Pop3
Imports VBTests.CalviLioTests
Imports Xunit

Namespace CommonFormsTests

    ''' <summary>
    ''' The POP3 message mapping form (frmPopserverMapping, opened by the connection test's Map
    ''' Message): map items added for the mail connection are saved to the database.
    ''' </summary>
    <Collection("DAL database")>
    Public Class PopMappingFormTests

        Private Shared Function Bar(f As Form, name As String) As BarItem
            Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BarItem)
        End Function

        <Fact>
        Public Sub FrmPopserverMapping_SavesTheItemsAddedForTheMailConnection()
            Dim sett As New Settings With {.Name = "Map mail " & Guid.NewGuid.ToString("N").Substring(0, 6), .HostNameIP = "127.0.0.1", .InPort = 110, .Username = "alice", .Password = "secret"}
            sett.Save()
            Using f As New frmPopserverMapping(sett, New TComm.POP3Message With {.Message = "Subject: Call table 12"})
                f.Show()
                Assert.Equal("Subject: Call table 12", f.Message)
                Bar(f, "barAddToplevel").PerformClick()
                Bar(f, "barAddToplevel").PerformClick()
                DialogAnswer.Answering(Sub(d) DialogAnswer.Click(d, "OK"), Function()
                                                                             Bar(f, "barSave").PerformClick()
                                                                             Return True
                                                                         End Function)
            End Using
            Dim items = DAL.OBJ.MapItem.DB.GetHeirachyMapItemsforConnection(sett.NMConnection).Count
            DAL.OBJ.MapItem.DB.DeletefromConnection(sett.NMConnection) : DAL.OBJ.NMConnection.DB.Delete(sett.NMConnection)
            Assert.Equal(2, items)
            ' The message service forwards mail by the maps the save writes to its file.
            Assert.Equal(2, MsgDecoding.Pop3MappingSerialiser.Inst.Deserialise().Where(Function(m) m.NMConnection_ID = sett.NMConnection.PrimaryKey).Count())
        End Sub

    End Class

End Namespace
