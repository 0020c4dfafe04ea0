' A dialog edits a copy of a user's customisation settings and passes it back to the parent form.
' Load binds the notify-event and zone lists by name and binds a clone of the CUIUser passed in.
' Apply commits pending edits and hands the clone to the parent with False. Save commits,
' serialises the clone with the parent form, hands it over with True and closes. Exit hands the
' original back with True only after an Apply.
Imports SQLLib
Imports DAL.OBJ.NotifyEvent
Imports NMControls.Customisation.[New]
Imports DAL.OBJ
Imports NMApp.Client

Public Class frmFloatCustUser

    Private _parentform As IClientForm
    ''' <summary>
    ''' The customisation passed in. It is kept apart from the bound clone so Exit can hand it back.
    ''' </summary>
    Private _oldCust As CUIUser
    ''' <summary>
    ''' Set by Apply and read by Exit.
    ''' </summary>
    Private _wasApplied As Boolean

    Public Sub New(ByVal cust As CUIUser, ByVal parentform As IClientForm)

        InitializeComponent()

        _oldCust = cust

        _parentform = parentform

    End Sub

    Private Sub FloatIngCust_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        NotifyEventBindingSource.DataSource = (DB.GetAllByName)
        ZoneBindingSource.DataSource = (Zone.DB.GetAllByName)
        ' Binding a clone keeps edits off _oldCust.
        CUIUserBindingSource.DataSource = _oldCust.CloneMe(Nothing)

    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick

        'If we have done a Apply before then set the cust back to the prev saved settings. 
        If _wasApplied Then

            ' Only Apply has handed the parent the edited clone, so only then is the original
            ' handed back.
            _parentform.SetCustomisationItems(_oldCust, True)

        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private ReadOnly Property UserCust As CUIUser
        Get
            ' The clone bound in Load.
            Return CUIUserBindingSource.DataSource
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        'Forces the binding manager to commit changes
        'If nothing is SELECTED then it doesn't get committed. 
        CUIUserBindingSource.EndEdit()

        Dim errormessage As String = ""

        UserCust.Serialise(_parentform)

        _parentform.SetCustomisationItems(UserCust, True)

        If errormessage <> "" Then

            MsgBox(errormessage)

        Else

            Me.Close()

        End If

    End Sub

    Private Sub bruserfont_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bruserfont.ItemClick

        Dim fdlg As New FontDialog

        Dim cust As CUIUser = CUIUserBindingSource.DataSource
        fdlg.Font = cust.Font.GetFont

        If fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The font goes into the bound clone, and the text edit is then set by hand from the
            ' clone's GridFontString.
            cust.Font.setFont(fdlg.Font)

            Me.GridFontStringTextEdit.Text = cust.GridFontString

        End If

    End Sub

    Private Sub BarApply_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTest.ItemClick

        _wasApplied = True

        CUIUserBindingSource.EndEdit()

        Dim clonedcust As CUIUser = UserCust

        ' Passes the edited clone with False, where Save and Exit pass True.
        _parentform.SetCustomisationItems(clonedcust, False)

    End Sub

End Class
