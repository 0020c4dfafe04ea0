' Declares frmMain, visible only inside its assembly and empty here.
Imports DevExpress.XtraBars.Ribbon

Friend Class frmMain

End Class
