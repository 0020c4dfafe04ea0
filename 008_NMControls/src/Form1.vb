' Declares an empty Form1 class alongside DevExpress grid, editor and menu imports.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Menu

Public Class Form1

End Class
