' Lets the user pick a new count in a modal dialog. The caller sets CurrentCount before showing
' the form. Load copies it into the spin editor, Reset writes the edited value back and closes
' with OK, and Exit closes with Cancel, leaving CurrentCount as the caller set it.
Imports DalnoRo.CountMeView
Imports DevExpress.XtraBars
Imports AldaZa

Public Class frmCountReset
    
    Implements IResetForm
    Private _Currentcount As Integer
    Public Sub New()



        ' This call is required by the designer.
        InitializeComponent()


        _Currentcount = CurrentCount

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property CurrentCount As Integer Implements IResetForm.CurrentCount
        Get
            Return _Currentcount
        End Get
        Set(ByVal value As Integer)
            _Currentcount = value
        End Set
    End Property

    Public ReadOnly Property Form() As Form Implements IResetForm.Form
        Get
            Return Me
        End Get
    End Property

    Private Sub barReset_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barReset.ItemClick
        ' Convert.ToInt32 rounds any fractional Decimal to the nearest integer, with ties going to
        ' the even number.
        _Currentcount = Convert.ToInt32(SpinEdit1.Value)
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCountReset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SpinBuilder.BuildDefaultSpin(SpinEdit1, 10000, 0)
        ' Runs at Load, so a CurrentCount set after the form is shown is not displayed.
        SpinEdit1.Value = _Currentcount
    End Sub
End Class
