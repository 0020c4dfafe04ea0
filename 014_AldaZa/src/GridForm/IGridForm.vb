Namespace GridForm
    ''' <summary>
    ''' A list form run by FormGridH: its grid view, the binding source the grid shows, and the Add and
    ''' Delete bar buttons. Form may be Nothing for a user control.
    ''' </summary>
    Public Interface IGridForm
        ReadOnly Property AddButton As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property DeleteButton As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property BindingSource As BindingSource
        ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        ReadOnly Property Form As Form
    End Interface
End Namespace
