' Applies a shared set of grid settings: short-date display for date-typed columns, left
' alignment, a hidden group panel, a switchable new-item row and list-box style selection. Callers
' reach it through the lazily created Inst instance. They must assign OBJOderGetter before calling
' SetDefaultLookups, which hands that object to a DefaultLookupBuilder to fill the lookup columns.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports CodeEx.STypes
Imports CodeEx.Tools
Imports CR.Serv

Public Class GridEditDefaults
    Private Shared _inst As GridEditDefaults
    Private _objordegetter As IGetAllerByName
    Public Property OBJOderGetter As IGetAllerByName
        Get
            Return _objordegetter
        End Get
        Set(value As IGetAllerByName)
            _objordegetter = value
        End Set
    End Property

    Public Shared ReadOnly Property Inst As GridEditDefaults
        Get
            ' Created on first read and reused after that, so a getter assigned once serves every
            ' later caller of Inst.
            If _inst Is Nothing Then _inst = New GridEditDefaults
            Return _inst
        End Get
    End Property

    Private Sub LayoutView1_RowCellDefaultAlignment(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellAlignmentEventArgs)
        e.HorzAlignment = DevExpress.Utils.HorzAlignment.Near
    End Sub

    Public Sub SetDateFormats(Of t)(ByVal gv As DevExpress.XtraGrid.Views.Layout.LayoutView)
        Dim ph = Discover.GetWrapper(Of t)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In CType(gv.Columns, System.Collections.CollectionBase)
            ' Only columns whose property of t is a Date are changed; "d" shows the culture's
            ' short date pattern, and filtering is turned off for that column.
            If ph.IsPropertyType(Of Date)(col.FieldName) Then
                col.DisplayFormat.FormatString = "d"
                col.DisplayFormat.FormatType = FormatType.DateTime
                col.OptionsFilter.AllowFilter = False
            End If
        Next
    End Sub
    Public Sub SetDefaults(Of t)(ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView, Optional allowaddrows As Boolean = True)
        Dim ph = Discover.GetWrapper(Of t)
        ' Only detail levels defined on the grid control are shown.
        gv.GridControl.ShowOnlyPredefinedDetails = True
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In CType(gv.Columns, System.Collections.CollectionBase)
            If ph.IsPropertyType(Of Date)(col.FieldName) Then
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                col.DisplayFormat.FormatString = "d"
                col.OptionsFilter.AllowFilter = False
            End If
            col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            col.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near
        Next
        gv.OptionsView.ShowGroupPanel = False
        ' With allowaddrows True, the default, the new-item row sits at the bottom; False both
        ' forbids adding rows and hides that row.
        If allowaddrows Then
            gv.OptionsBehavior.AllowAddRows = DefaultBoolean.True
            gv.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
        Else
            gv.OptionsBehavior.AllowAddRows = DefaultBoolean.False
            gv.OptionsView.NewItemRowPosition = NewItemRowPosition.None
        End If
        gv.OptionsDetail.SmartDetailExpand = True
        gv.OptionsDetail.AllowExpandEmptyDetails = True
        gv.OptionsView.ShowViewCaption = False
    End Sub

    Public Sub SetDefaultLookups(Of T As GPI.IPK)(ByVal frm As System.Windows.Forms.Form, ByVal cv As DevExpress.XtraGrid.Views.Base.ColumnView, ByVal grid As DevExpress.XtraGrid.GridControl)
        ' Without a getter the user sees only a message box, and no lookup is filled.
        If _objordegetter Is Nothing Then
            MsgBox("Set the Service which gets objects by Order")
        Else
            ' The stored getter is also cast to IService(Of T), so the same object must implement
            ' both interfaces for this cast to succeed.
            Dim db As New DefaultLookupBuilder(Of T)(CType(_objordegetter, IService(Of T)))
            db.UpdateLookups(frm, cv, grid)
        End If
    End Sub

    Public Shared Sub SetToListBoxMode(ByVal gv As GridView)
        gv.OptionsSelection.UseIndicatorForSelection = False
        gv.OptionsView.ShowGroupPanel = False
        gv.OptionsView.ShowDetailButtons = False
    End Sub
End Class
