' Declares an empty public class, with Option Explicit requiring every variable be declared.
Option Explicit On

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraBars

Public Class frmUsersOnly
End Class
