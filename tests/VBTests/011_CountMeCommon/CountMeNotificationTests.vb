Imports CountMeCommon
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports Xunit

''' <summary>
''' The Count Me notification forms (People Counting > Count Me Notifications): the edit form,
''' whose toolbar inserts [placeholder] tokens into the message, the list form, and the message the
''' service builds from a notification, against the SQL Server stand-in.
''' </summary>
<Collection("DAL database")>
Public Class CountMeNotificationTests

    Private Shared Function Member(frm As Object, name As String) As Object
        Return frm.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function

    ''' <summary>
    ''' Opens a new notification in the edit form, types its name and groups as a user would, inserts
    ''' every toolbar token into the message box, and saves it.
    ''' </summary>
    Private Shared Function AddNotification(name As String) As CMENotification
        Dim ng As New NotifyGroup With {.DisplayName = "CM Group " & name}
        Assert.True(NotifyGroup.DB.SaveObject(ng))
        Dim eg As New EscalationGroup With {.DisplayName = "CM Esc " & name}
        Assert.True(EscalationGroup.DB.SaveObject(eg))
        Using frm As New frmCountMeEventEdit(Nothing)
            frm.Show()
            Dim cme = CType(CType(Member(frm, "CMENotificationBindingSource"), BindingSource).DataSource, CMENotification)
            ' Typing the name; leaving the box writes it to the record (and closing the form writes it again).
            Dim nameEdit = CType(Member(frm, "NotNameTextEdit"), DevExpress.XtraEditors.TextEdit)
            nameEdit.EditValue = name
            nameEdit.DataBindings("EditValue").WriteValue()
            cme.NotifyGroup_Parent = ng
            cme.EscalationGroup_Parent = eg
            ' Each token goes in at the caret, which stays at the start of the box.
            For Each tbi In {"tbiCrititcal", "tbiwarning", "tbiAbovebelow", "tbiCount", "tbizoneName"}
                CType(Member(frm, tbi), ToolStripButton).PerformClick()
            Next
            ' Leaving the message box writes its text to the record.
            CType(Member(frm, "tbMsgScipt"), TextBox).DataBindings("Text").WriteValue()
            Assert.True(cme.IsValid, cme.sError)
            CType(Member(frm, "barSave"), BarButtonItem).PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Return cme
        End Using
    End Function

    <Fact>
    Public Sub CountMeEventEdit_TokensInsertedFromTheToolbarAreFilledInTheNotificationMessage()
        Dim name = "CM Tokens " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim cme = AddNotification(name)
        Dim saved = CMENotification.DB.GetwithParents().Single(Function(c) c.PrimaryKey = cme.PrimaryKey)
        Assert.Equal(name, saved.NotName)
        Assert.Equal(NMApp.service.EventTypes.CountMe, saved.NotifyEvent_Parent.EventType)

        ' The service puts the notification and the counted zone on a message (028 CountmeNotificationHandler).
        Dim cmez As New CMeZone With {.Zone_Parent = New Zone With {.DisplayName = "Front Bar"}, .HighHighAlarm = 100, .HighAlarm = 80}
        cmez.CurrentCount = 85
        Dim cur As New CurrentMessage With {.AlertAttachment = New CMENotandZone(saved, cmez)}
        Dim msg As String = cur.GetMessage(New Escalation, Nothing)
        Assert.EndsWith("Front Bar851580100", msg)
        Assert.DoesNotContain("[", msg)
    End Sub

    <Fact>
    Public Sub CountMeEvents_ListsTheNotificationsAndDeletesTheFocusedOne()
        Dim keep = AddNotification("CM Keep " & Guid.NewGuid.ToString("N").Substring(0, 6))
        Dim gone = AddNotification("CM Gone " & Guid.NewGuid.ToString("N").Substring(0, 6))
        Using frm As New frmCountMeEvents()
            frm.Show()
            Dim rows = CType(CType(Member(frm, "CMENotificationBindingSource"), BindingSource).DataSource, List(Of CMENotification))
            Dim gv = CType(Member(frm, "GridView1"), DevExpress.XtraGrid.Views.Grid.GridView)
            gv.FocusedRowHandle = rows.FindIndex(Function(c) c.PrimaryKey = gone.PrimaryKey)
            Assert.Equal("Delete " & gone.NotName, CType(Member(frm, "barDelete"), BarButtonItem).Caption)
            CType(Member(frm, "barDelete"), BarButtonItem).PerformClick()
            Assert.DoesNotContain(rows, Function(c) c.PrimaryKey = gone.PrimaryKey)
        End Using
        Dim left = CMENotification.DB.GetwithParents()
        Assert.DoesNotContain(left, Function(c) c.PrimaryKey = gone.PrimaryKey)
        Assert.Contains(left, Function(c) c.PrimaryKey = keep.PrimaryKey)
    End Sub

End Class
