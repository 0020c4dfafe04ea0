Namespace Redesign
    ''' <summary>
    ''' A list form or user control run by Grid.GridViewBuilder.
    ''' </summary>
    Public Interface IGridViewForm
        ReadOnly Property AddBar As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property DeleteBar As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property BindingSource As BindingSource
    End Interface

    ''' <summary>
    ''' A list form that also has an Edit bar button, whose caption follows the focused row.
    ''' </summary>
    Public Interface IGVFormWithEdit
        Inherits IGridViewForm
        ReadOnly Property EditBar As DevExpress.XtraBars.BarButtonItem
    End Interface

    ''' <summary>
    ''' A modal edit dialog run by EditForm.EditFormBuilder: the form, its Save and Exit bar buttons,
    ''' the binding source of the edited record and the layout group holding its editors.
    ''' </summary>
    Public Interface IEditForm
        ReadOnly Property Frm As Form
        ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem
        ReadOnly Property BindingSource As BindingSource
        ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup
    End Interface
End Namespace
