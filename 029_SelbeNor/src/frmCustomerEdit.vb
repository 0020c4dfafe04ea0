' Edits an existing member or adds a new one through a form bound to CustomerBindingSource. The
' constructor binds either the result of Cloneme on the given customer or a new Customer, and both
' get the current member settings. Load then builds editors over the layout group. Save validates
' the bound object, reapplies settings, stores it and closes the form with OK. Callers read the
' bound object back through GetCustEnc.
Imports DORMERIX.Objects
Imports DORMERIX.Common
Public Class frmCustomerEdit


    Public Sub New(ByVal cust As DAL.OBJ.Customer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If cust IsNot Nothing Then
            ' The title below still reads MemberId from the passed cust, not from the bound copy.
            Dim customerCopy As DAL.OBJ.Customer = cust.Cloneme()
            customerCopy.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings())
            CustomerBindingSource.DataSource = customerCopy
            Me.Text = "Edit Member " & cust.MemberId
            ' Only the edit branch enables BarSave; the add branch leaves the designer's setting.
            BarSave.Enabled = True
        Else
            Me.Text = "Add New Member "
            cust = New DAL.OBJ.Customer
            cust.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings())
            CustomerBindingSource.DataSource = cust

        End If
    End Sub
    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Dim oldcust As DAL.OBJ.Customer = GetCust
        Me.Close()
    End Sub
    Private Sub BarSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Dim cust As DAL.OBJ.Customer = GetCust
        ' When the object is invalid, sError is shown and the form stays open without saving.
        If cust.IsValid Then
            cust.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings())
            DAL.OBJ.Customer.DB.SaveObject(cust)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(cust.sError)
        End If
    End Sub
    Private ReadOnly Property GetCust() As DAL.OBJ.Customer
        Get
            ' DataSource is typed Object, so this converts whichever object the constructor bound.
            Return CustomerBindingSource.DataSource
        End Get
    End Property
    Public ReadOnly Property GetCustEnc() As DAL.OBJ.Customer
        Get
            Dim mycust As DAL.OBJ.Customer = GetCust
            ' Each read reapplies settings to the bound object itself.
            mycust.SetMemsettings(DAL.OBJ.MemberSetting.DB.GetSettings())
            Return mycust
        End Get
    End Property

    Private Sub frmCustomerEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim autobuilder As AldaZa.EditorBuilder = New AldaZa.EditorBuilder
        ' The service is set before BuildEnumLookupandSpins runs.
        autobuilder.SetService(DAL.OBJ.Customer.DB)
        autobuilder.BuildEnumLookupandSpins(Of DAL.OBJ.Customer)(LayoutControlGroup2)

    End Sub
End Class
