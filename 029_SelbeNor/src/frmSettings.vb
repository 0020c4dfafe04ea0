' A settings form that loads site information from the database and registry values into two
' binding sources, lets the user edit them, and writes both back on save. The folder-picking
' handlers share one folder dialog and write the chosen path into the bound object. Every handler
' casts a binding source's DataSource back to its object, so they rely on the form's Load having
' filled both sources first.
Imports DevExpress.XtraEditors

Public Class frmSettings


    Private Sub sbGetLogPath_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub sbSave_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' Fills both binding sources and passes LayoutControlGroup2 to the editor builder for SiteInfo
    ''' before the registry values are read.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.SiteInfoBindingSource.DataSource = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        Call New AldaZa.EditorBuilder().BuildEnumLookupandSpins(Of DAL.OBJ.SiteInfo)(Me.LayoutControlGroup2)

        Dim reg As New NMApp.Registry
        reg.ReadAll()
        Me.RegistryBindingSource.DataSource = reg


        ' Limits the spin editor to 1 through 48 clears per day.
        Me.MemberClearsPerDaySpinEdit.Properties.MinValue = 1
        Me.MemberClearsPerDaySpinEdit.Properties.MaxValue = 48

        ' Hides the title-bar buttons, so the form is normally left through the exit or save bar
        ' items.
        Me.ControlBox = False

    End Sub

    Private Sub BarButtonItem2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Close()
    End Sub

    Private Sub barSetLogDir_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSetLogDir.ItemClick
        Dim sif As DAL.OBJ.SiteInfo = Me.SiteInfoBindingSource.DataSource
        Dim reg As NMApp.Registry = Me.RegistryBindingSource.DataSource
        ' The dialog opens at the current log path, and only OK replaces it. The registry is
        ' written to storage only when the save item is used.
        Me.FolderBrowserDialog1.SelectedPath = reg.LogFilePath
        Dim sresult = Me.FolderBrowserDialog1.ShowDialog()

        If sresult = DialogResult.OK Then
            reg.LogFilePath = Me.FolderBrowserDialog1.SelectedPath
            Me.LogFilePathTextEdit.Text = reg.LogFilePath


        End If

    End Sub

    Private Sub barexit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit pushes pending control edits into SiteInfo before IsValid is checked. The
        ' registry is saved only after a valid SiteInfo reaches the database; on invalid input
        ' sError is shown, the form stays open and nothing is saved.
        Me.SiteInfoBindingSource.EndEdit()
        Dim SiteInfo As DAL.OBJ.SiteInfo = Me.SiteInfoBindingSource.DataSource
        If SiteInfo.IsValid Then

            DAL.OBJ.SiteInfo.DB.SaveObject(SiteInfo)
            Me.RegistryBindingSource.EndEdit()
            Dim reg As NMApp.Registry = Me.RegistryBindingSource.DataSource
            reg.SaveAll()
            Me.Close()
        Else
            MsgBox(SiteInfo.sError)

        End If

    End Sub

    Private Sub barSetMapfile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSetMapfile.ItemClick
        Dim sif As DAL.OBJ.SiteInfo = Me.SiteInfoBindingSource.DataSource

        Me.FolderBrowserDialog1.SelectedPath = sif.MapFileDirectory
        If Me.FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            sif.MapFileDirectory = Me.FolderBrowserDialog1.SelectedPath
            Me.MapFileDirectoryTextEdit.Text = sif.MapFileDirectory

        End If

    End Sub

    Private Sub barClearFirst_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barClearFirst.ItemClick
        ' Runs at once and shows its message whether or not the settings are saved.
        DAL.OBJ.TierCall.DB.Clearall()


        MsgBox("Clear Complete")

    End Sub

    Private Sub BarSetImagePath_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSetImagePath.ItemClick
        Dim sif As DAL.OBJ.SiteInfo = Me.SiteInfoBindingSource.DataSource

        Me.FolderBrowserDialog1.SelectedPath = sif.ImagePath
        If Me.FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            sif.ImagePath = Me.FolderBrowserDialog1.SelectedPath


            Me.ImagePathTextEdit.Text = sif.ImagePath

        End If
    End Sub

    Private Sub MemberClearsPerDaySpinEdit_EditValueChanging(sender As Object, e As Controls.ChangingEventArgs) Handles MemberClearsPerDaySpinEdit.EditValueChanging
        Dim sif As DAL.OBJ.SiteInfo = Me.SiteInfoBindingSource.DataSource
        ' Writes the proposed value into SiteInfo before the edit commits, so the label shows the
        ' period string for the new count, for example 6 rather than the old 4.
        sif.MemberClearsPerDay = e.NewValue
        Me.MemberClearPeriodStringLabel1.Text = sif.MemberClearPeriodString
    End Sub

    Private Sub MemberClearsPerDaySpinEdit_EnabledChanged(sender As Object, e As EventArgs) Handles MemberClearsPerDaySpinEdit.EnabledChanged

    End Sub

    Private Sub DataLayoutControl2_Click(sender As Object, e As EventArgs) Handles DataLayoutControl2.Click

    End Sub
End Class
