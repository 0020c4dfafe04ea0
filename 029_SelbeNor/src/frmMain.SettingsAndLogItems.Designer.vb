Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BarDefinitions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMessageItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup9 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents rpSettingsandDevices As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents barEscalations As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEmailSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup10 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup11 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barEmailReports As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup12 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarCallPercentages As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCanceledCalls As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSceduledEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAppLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAppLogViewer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barConnDiag As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAppEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustomMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustColNames As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAlerts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bardbMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents barConStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup13 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCustomise As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPause As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSetFont As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSaveLayout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barexit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAchiveSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarImDevices As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMobiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSendMessage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barOneoffSchedule As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCustomcolMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barActivityLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup14 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
