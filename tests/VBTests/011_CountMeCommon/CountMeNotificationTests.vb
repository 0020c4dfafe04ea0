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

    ''' <summary>
    ''' A notification set for 22:00 to 06:00 (not on Count Me shift times) runs through the night
    ''' and not in the day (028 CountmeNotificationHandler asks ContainsTime).
    ''' </summary>
    <Fact>
    Public Sub CountMeNotification_OvernightTimes_HoldAtNightAndNotInTheDay()
        Dim cme As New CMENotification With {.StartTime = New Date(2024, 1, 1, 22, 0, 0), .EndTime = New Date(2024, 1, 1, 6, 0, 0)}
        Assert.True(cme.ContainsTime(New Date(2024, 3, 1, 23, 30, 0)))
        Assert.True(cme.ContainsTime(New Date(2024, 3, 2, 2, 0, 0)))
        Assert.False(cme.ContainsTime(New Date(2024, 3, 2, 12, 0, 0)))
    End Sub

    ''' <summary>
    ''' A counted zone is in alarm (shown acknowledged / offered for acknowledgement) at its high
    ''' and capacity limits, and not at a normal count.
    ''' </summary>
    <Fact>
    Public Sub CountMeZone_InAlarmAtItsHighAndCapacityLimits_NotAtANormalCount()
        Dim cmez As New CMeZone With {.LowAlarm = 10, .HighAlarm = 80, .HighHighAlarm = 100, .DeadBand = 5, .AlarmState = NMApp.Sensors.AlarmState.Normal}
        cmez.CurrentCount = 50
        Assert.False(cmez.IsAlarm)
        cmez.CurrentCount = 85
        Assert.True(cmez.IsAlarm)
        cmez.CurrentCount = 120
        Assert.True(cmez.IsAlarm)
    End Sub

End Class
