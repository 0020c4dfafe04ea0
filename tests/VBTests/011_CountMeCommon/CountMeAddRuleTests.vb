Imports DAL.OBJ
Imports DevExpress.XtraEditors
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>People Counting > Count Me Notifications: Add opens the rule dialog, whose lookups pick its groups.</summary>
    <Collection("DAL database")>
    Public Class CountMeAddRuleTests
        Inherits ScreenTestBase

        ''' <summary>Picks the lookup's entry by its shown text, as a user does from the drop-down.</summary>
        Private Shared Sub Pick(d As Form, lookup As String, text As String)
            Dim cb = Ctl(Of LookUpEdit)(d, lookup).Controls.OfType(Of ComboBox).Single
            cb.SelectedIndex = cb.FindStringExact(text)
            Ctl(Of LookUpEdit)(d, lookup).DataBindings("EditValue").WriteValue()
        End Sub

        <Fact>
        Public Sub CountMeEvents_AddSavesTwoRulesWithTheGroupsPickedInTheDialog()
            Dim ng = Saved(NotifyGroup.DB, New NotifyGroup With {.DisplayName = "CMG" & SiteData.Tag})
            Dim eg = Saved(EscalationGroup.DB, New EscalationGroup With {.DisplayName = "CME" & SiteData.Tag})
            Dim f = Open(Of CountMeCommon.frmCountMeEvents)()
            Dim names = {"Rule1" & SiteData.Tag, "Rule2" & SiteData.Tag}
            For Each n In names
                CalviLioTests.DialogAnswer.Answering(
                    Sub(d)
                        Dim nameEdit = Ctl(Of TextEdit)(d, "NotNameTextEdit")
                        nameEdit.EditValue = n
                        nameEdit.DataBindings("EditValue").WriteValue()
                        Pick(d, "NotifyGroup_ParentTextEdit", ng.DisplayName)
                        Pick(d, "EscalationGroup_ParentTextEdit", eg.DisplayName)
                        Dim cme = CType(Ctl(Of BindingSource)(d, "CMENotificationBindingSource").DataSource, CMENotification)
                        Assert.True(cme.IsValid, cme.sError)
                        Ctl(Of DevExpress.XtraBars.BarItem)(d, "barSave").PerformClick()
                    End Sub,
                    Function()
                        Click(f, "BarAdd")
                        Return True
                    End Function)
            Next

            Dim rules = CMENotification.DB.GetwithParents().Where(Function(c) names.Contains(c.NotName)).ToList
            ' The rules and their events go before the groups they name (which Saved removes), or the Notifications screen lists them groupless.
            rules.ForEach(Sub(r) Assert.True(CMENotification.DB.Delete(r) And NotifyEvent.DB.Delete(r.NotifyEvent_Parent)))
            Assert.Equal(2, rules.Count)
            Assert.All(rules, Sub(r) Assert.Equal({CInt(ng.PrimaryKey), CInt(eg.PrimaryKey)}, {CInt(r.NotifyGroup_Parent.PrimaryKey), CInt(r.EscalationGroup_Parent.PrimaryKey)}))
        End Sub

    End Class

End Namespace
