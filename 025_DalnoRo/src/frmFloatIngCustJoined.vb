' Lets the user edit a JoinedCustInfo's customisation settings for its parent IClientForm. On
' load, the lookup lists are filled and the controls are bound to the object returned by CloneMe,
' so edits go to that object and not to the one passed in. Apply pushes the bound object to the
' parent form and keeps the dialog open. Save serialises the bound object, pushes it, and closes.
' Exit pushes the original object back and closes with OK.
Imports NMControls.Customisation.New
Imports NMApp.Client
Imports DevExpress.XtraBars
Imports DAL.OBJ
Imports SQLLib.Serv

Public Class frmFloatIngCustJoined
    Inherits System.Windows.Forms.Form

    Private _parentform As IClientForm
    ''' <summary>
    ''' The object the form was opened with. The controls never edit it, so Exit can hand it back to
    ''' the parent form.
    ''' </summary>
    Private _oldCust As JoinedCustInfo


    Public Sub New(cust As JoinedCustInfo, parentform As IClientForm)

        ' This call is required by the designer.
        InitializeComponent()

        _oldCust = cust
        _parentform = parentform
    End Sub

    Private Sub FloatIngCust_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Shows or hides the user settings from the incoming object's ViewUsers. The check box's
        ' CheckedChanged handler keeps them in step afterwards.
        setvis(_oldCust.ViewUsers)

        NotifyEventBindingSource.DataSource = NotifyEvent.DB.GetAllByName()
        ZoneBindingSource.DataSource = Zone.DB.GetAllByName()

        JoinedCustInfoBindingSource.DataSource = _oldCust.CloneMe(_parentform)
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ' Hands the original object back to the parent form with True. This replaces anything sent
        ' earlier by Apply.
        _parentform.SetCustomisationItems(_oldCust, True)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' The object the controls are bound to, which is the one created by CloneMe at load.
    ''' </summary>
    Private ReadOnly Property JoinedCust As JoinedCustInfo
        Get
            Return JoinedCustInfoBindingSource.DataSource
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits the value still in the focused control into the bound object. Without this, the
        ' last edit would be serialised and applied without it.
        JoinedCustInfoBindingSource.EndEdit()

        Dim msg As String = ""
        JoinedCust.Serialise(_parentform)
        _parentform.SetCustomisationItems(JoinedCust, True)

        If msg <> "" Then
            MsgBox(msg)
        Else
            Me.Close()
        End If
    End Sub

    Private Sub bruserfont_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles baruserfont.ItemClick
        Dim dlg As New FontDialog
        Dim Ccust As JoinedCustInfo
        Ccust = JoinedCustInfoBindingSource.DataSource
        ' The dialog opens on the current user-grid font. On OK, the font is written to the object
        ' and the text box is refreshed by hand from UserGridFontString.
        dlg.Font = Ccust.CUinfo.Font.GetFont
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Ccust.CUinfo.Font.setFont(dlg.Font)
            UserGridFontStringTextEdit.Text = Ccust.UserGridFontString
        End If
    End Sub

    Private Sub barMsgFont_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMsgFont.ItemClick
        Dim dlg As New FontDialog
        Dim Ccust As JoinedCustInfo
        Ccust = JoinedCustInfoBindingSource.DataSource
        ' Same pattern as the user font, but for the message-grid font and its text box.
        dlg.Font = Ccust.CMinfo.Font.GetFont
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Ccust.CMinfo.Font.setFont(dlg.Font)
            MesaageGridFontStringTextEdit.Text = Ccust.MesaageGridFontString
        End If
    End Sub

    Public Sub SetUserHTPercentage()
        Dim jointcust As JoinedCustInfo
        jointcust = TryCast(JoinedCustInfoBindingSource.DataSource, JoinedCustInfo)
        ' TryCast with ?. makes this do nothing when no JoinedCustInfo is bound yet.
        jointcust?.SetUserHTPercentage(_parentform)
    End Sub

    Private Sub BarApply_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarApply.ItemClick
        JoinedCustInfoBindingSource.EndEdit()
        Dim jCust As JoinedCustInfo = JoinedCust
        ' Passes False, whereas Save and Exit pass True.
        _parentform.SetCustomisationItems(jCust, False)

    End Sub

    Private Sub ViewUsersCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles ViewUsersCheckEdit.CheckedChanged
        setvis(ViewUsersCheckEdit.Checked)
    End Sub

    ''' <summary>
    ''' Applies one LayoutVisibility to both layout items and to the user-font bar button.
    ''' </summary>
    Private Sub setvis(uservis As Boolean)
        Dim v As DevExpress.XtraLayout.Utils.LayoutVisibility
        If uservis Then
            v = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            v = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        ItemForUserColumnHeaderCol.Visibility = v
        ItemForUserGridFontString.Visibility = v
        baruserfont.Visibility = v
    End Sub
End Class
