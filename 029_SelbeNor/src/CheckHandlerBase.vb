' Keeps a checked list box, bound to a string property, in step with a "select all" check box, and
' stops the user from unchecking every item. Subclasses supply the check box through GetCheckBox
' and the follow-up action through AfterCheckChange. The _isexternal flag mutes both handlers
' while the code itself changes check states.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports AldaZa
Imports GPI


Friend MustInherit Class CheckHandlerBase(Of t As {IPK, New})
    Inherits CheckedListBoxFromStringProp(Of t)
    Protected _frm As IFormWithLoad

    Public Sub New(ByVal clb As CheckedListBoxControl, ByVal bs As BindingSource, ByVal frm As IFormWithLoad)
        MyBase.New(clb, bs)
        _frm = frm
        ' GetCheckBox runs inside the base constructor, before a subclass's own field initializers
        ' and constructor body, so an override must not rely on those.
        chkAll = GetCheckBox()
    End Sub
    Protected MustOverride Function GetCheckBox() As CheckEdit

    Protected WithEvents chkAll As CheckEdit

    Protected Overridable Sub chkAllCats_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        ' Changes made before the form is loaded, or made by this class itself, are ignored.
        If Not _frm.IsLoaded OrElse _isexternal Then
            Return
        End If

        If chkAll.Checked Then
            SelectAll()
        Else
            ' Unchecking "all" while every item is still chosen is undone by re-checking the box,
            ' with the flag set so this handler does not react again.
            If AllSelected Then
                _isexternal = True
                chkAll.Checked = True
                _isexternal = False
            End If
        End If
    End Sub
    Public Sub SetCheckBox()
        _isexternal = True
        _isexternal = False
    End Sub

    Public MustOverride Sub AfterCheckChange()

    Protected Overrides Sub clb_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs)
        If Not _isexternal Then
            If AtleastOneChosen() Then
                AfterCheckChange()
            Else
                'avoid that he unchecks all taht is not allowed
                clb.SetItemChecked(e.Index, True)
            End If
        End If
    End Sub


    Public Overridable Sub Initfromstrings(ByVal pks As String)
        SetItemsChosen(pks)
        AfterCheckChange()
    End Sub

End Class
