' Shows or hides a ribbon button, page group or page depending on whether the table behind an
' ITableFinder exists and has at least one row. Each method returns the resulting visibility. The
' table's existence is checked first, so the row count is queried only for an existing table.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports SQLLib.Common
Imports GPI

Public Class VisibilityController
    Public Shared Function ShowButton(Of t As {New, IPK, IDbCloneable, IIsValid})(ByVal sv As ITableFinder, bt As BarButtonItem)
        If Not sv.DoesTableExist Then
            bt.Visibility = BarItemVisibility.Never
            Return False
        End If

        ' A table with zero rows hides the button, just as a missing table does.
        If (sv.GetTableRowcount > 0) Then
            bt.Visibility = BarItemVisibility.Always
            Return True
        Else
            bt.Visibility = BarItemVisibility.Never
            Return False
        End If
    End Function
    Public Shared Function ShowRPG(Of t As {New, IPK, IDbCloneable, IIsValid})(ByVal sv As ITableFinder, rpg As RibbonPageGroup) As Boolean
        If Not sv.DoesTableExist Then
            rpg.Visible = False
            Return False
        End If
        ' The group is visible only when the row count is positive, and that same value is
        ' returned.
        rpg.Visible = (sv.GetTableRowcount > 0)
        Return rpg.Visible
    End Function
    Public Shared Function ShowPage(Of t As {New, IPK, IDbCloneable, IIsValid})(ByVal sv As ITableFinder, rpg As RibbonPage) As Boolean
        If Not sv.DoesTableExist Then
            rpg.Visible = False
            Return False
        End If

        rpg.Visible = (sv.GetTableRowcount > 0)
        Return rpg.Visible
    End Function
End Class
