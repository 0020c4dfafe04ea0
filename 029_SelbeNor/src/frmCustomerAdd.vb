' Form for entering one new customer. The constructor binds a fresh Customer with the current
' member settings, and the bar buttons act on that same bound object. Save applies the settings
' again, saves the customer if it is valid, and closes the form with OK. If the customer is not
' valid, Save shows its error and the form stays open.
Imports DORMERIX.Objects
Imports AldaZa
Imports DAL

Public Class frmCustomerAdd
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Me.Text = "Add New Member "

        Dim t As New DAL.OBJ.Customer
        t.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings)

        ' GetCust and GetCustEnc later read back this one bound instance.
        CustomerBindingSource.DataSource = t


        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Dim t = Me.GetCust
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Dim t = GetCust
        ' An invalid customer is never saved.
        If t.IsValid Then
            ' Settings are read from the store again just before saving.
            t.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings)
            DAL.OBJ.Customer.DB.SaveObject(t)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(t.sError)
        End If


    End Sub

    Private ReadOnly Property GetCust() As DAL.OBJ.Customer
        Get
            ' The DataSource is converted to Customer when returned, which works because the
            ' constructor set it to a Customer.
            Return Me.CustomerBindingSource.DataSource
        End Get
    End Property

    Public ReadOnly Property GetCustEnc() As DAL.OBJ.Customer
        Get
            Dim tt = Me.GetCust
            tt.SetMemsettings(OBJ.MemberSetting.DB.GetSettings)
            Return tt
        End Get
    End Property

    Private Sub frmCustomerEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ebd As AldaZa.EditorBuilder
        ebd = New EditorBuilder
        ' CType throws InvalidCastException if the Customer store does not implement
        ' IGetAllerByName.
        ebd.SetService(CType(DAL.OBJ.Customer.DB, CR.Serv.IGetAllerByName))
        ebd.BuildEnumLookupandSpins(Of DAL.OBJ.Customer)(LayoutControlGroup2)
    End Sub

End Class
