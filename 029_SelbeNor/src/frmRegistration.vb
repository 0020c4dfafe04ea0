' Shows the application version, the site information and the current registration-key result, and
' lets a non-client installation enter a new key. On load the form binds site info, then passes
' the stored key result from GetRegkeyResult to setRegkeyResult, which binds it and shows or hides
' layout items to match. The reregister button is enabled only while the key box holds text.
' Clicking it requests a NewRegistrationkey result for the typed key and rebinds whatever comes
' back, including failures.
Imports NMLogic
Imports NMApp
Imports DevExpress.XtraBars
Imports DAL
Imports DevExpress.XtraEditors
Imports System.Windows.Forms

Partial Public Class frmRegistration

    Private Sub frmRegistration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim v = ""
        v &= My.Application.Info.Version.Major & "."
        v &= My.Application.Info.Version.Minor & "."
        v &= My.Application.Info.Version.Build & "."
        v &= Format(My.Application.Info.Version.Revision, "00")
        lbVersion.Text = v
        Dim sitiInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo()
        SiteInfoBindingSource.DataSource = sitiInfo
        setRegkeyResult(GetRegkeyResult())
        ' Starts disabled because the key box is empty; tbReregister_TextChanged enables it once
        ' text is typed.
        barReregister.Enabled = False
        ' If mainapp as server add possability of registration
        If Not NMApp.Registry.Inst().IsMainAppClient Then
            barReregister.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            tbReregister.Visible = True
            lbregegister.Visible = True
        Else
            lbregegister.Visible = False
            tbReregister.Visible = False
            barReregister.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If


    End Sub

    Private Sub barReregister_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barReregister.ItemClick
        Dim rb = NMLogic.WelleRex.TecCreate.Inst.GetRegistrationResult(Nothing, WelleRex.TecCreate.ResultTypes.NewRegistrationkey, False, tbReregister.Text)
        ' The result is bound before the error check, so a rejected key still shows its error
        ' field on the form.
        setRegkeyResult(rb)
        If rb.SError <> "" Then
            MsgBox("Invalid registration key")
            Return
        End If
    End Sub

    ''' <summary>
    ''' Client installations ask for a ClientRegistrationkey result and others for
    ''' NewRegistrationkey; both pass True and an empty key, whereas the button handler passes False
    ''' with the typed text.
    ''' </summary>
    Private Function GetRegkeyResult() As NMLogic.WelleRex.TecCreate.ResultandBuff
        Dim ret As NMLogic.WelleRex.TecCreate.ResultandBuff
        If Not NMApp.Registry.Inst.IsMainAppClient Then
            ret = NMLogic.WelleRex.TecCreate.Inst().GetRegistrationResult(Nothing, WelleRex.TecCreate.ResultTypes.NewRegistrationkey, True, "")
        Else
            ret = NMLogic.WelleRex.TecCreate.Inst().GetRegistrationResult(Nothing, WelleRex.TecCreate.ResultTypes.ClientRegistrationkey, True, "")
        End If
        Return ret
    End Function
    Private Sub setRegkeyResult(rb As WelleRex.TecCreate.ResultandBuff)
        Dim rv As NMLogic.WelleRex.RegkeyResult.resultValues = rb.ResultValues
        ' When ResultValues is Nothing, the values binding keeps whatever it held before.
        If rv Is Nothing = False Then
            RegkeyResult_resultValuesBindingSource.DataSource = rv
        End If
        ResultandBuffBindingSource.DataSource = rb
        If rb.IsOk Then
            ItemForSError.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForSError.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
        ' With no values, the forever, months and grace-period items keep their previous
        ' visibility.
        If rv Is Nothing Then Return
        If rv.IsForever Then
            ItemForIsForever.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemFornumberofmonths.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForGraceperiod.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            ItemForIsForever.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemFornumberofmonths.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForGraceperiod.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()
    End Sub
    Private Sub tbReregister_TextChanged(sender As Object, e As EventArgs) Handles tbReregister.TextChanged
        ' Any non-empty text enables the button, even text that is only spaces.
        If tbReregister.Text.Length > 0 Then
            barReregister.Enabled = True
        Else
            barReregister.Enabled = False
        End If
    End Sub
End Class
