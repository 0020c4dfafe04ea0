Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BarProductReport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barProducts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage2 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup15 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barProdPrinter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarScripting As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarUserImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barPrintItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEula As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup16 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barReg As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMembers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup17 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSelbeNorsssItems As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMemberSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSoftwareUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup18 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSupdateStatus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPop3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarMobileApp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPSensors As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents rpgSensorConfig As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup20 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barConfigSensor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSensorCats As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarViewSensor1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barViewSensor7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barSenseorBaseUnit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barBattery As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup21 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarSensorReport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCountmeView As DevExpress.XtraBars.BarButtonItem
End Class
