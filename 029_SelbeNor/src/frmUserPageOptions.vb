' Loads the one stored UserPageOption, or a new one if none is returned, into a binding source and
' edits it through generated editors. Saving closes with OK only when the object validates, and
' exiting closes with Cancel.
Imports DORMERIX
Imports System.Data.SqlClient
Imports SQLLib.Serv
Imports DAL.OBJ
Imports CR.Serv
Imports AldaZa

Public Class frmUserPageOptions
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim thisUserPageOption As UserPageOption = UserPageOption.DB.GetOne()
        ' Without this fallback the binding source would hold Nothing, and barEdit_ItemClick would
        ' fail when reading IsValid.
        If thisUserPageOption Is Nothing Then thisUserPageOption = New UserPageOption
        Me.UserpageOptionsBindingSource.DataSource = thisUserPageOption

    End Sub

    Private Sub frmUserPageOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ControlBox = False

        Dim thisEditBuilder As New EditorBuilder
        thisEditBuilder.SetService(UserPageOption.DB)
        ' Editors for UserPageOption are generated into LayoutControlGroup2, using the service set
        ' on the previous line.
        thisEditBuilder.BuildEnumLookupandSpins(Of UserPageOption)(Me.LayoutControlGroup2)
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim thisUserOption As UserPageOption = Me.UserpageOptionsBindingSource.DataSource
        If thisUserOption.IsValid Then

            UserPageOption.DB.SaveObject(thisUserOption)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            ' On invalid data the form stays open with the user's edits intact, so they can be
            ' corrected.
            MsgBox(thisUserOption.sError)
        End If
    End Sub
End Class
