Namespace GridUtilities
    ''' <summary>
    ''' A row object that decides itself whether a GridViewcontext button is enabled, and shown in the
    ''' row menu, while it is the focused or clicked row.
    ''' </summary>
    Public Interface IContextEnableObject
        Function ShouldEnableButton(button As DevExpress.XtraBars.BarButtonItem) As Boolean
    End Interface
End Namespace
