' Declares, as one part of the partial frmMain class, the fields behind the main window's
' DevExpress ribbon: one ribbon control, its pages, the page groups on those pages and the bar
' buttons inside the groups. It also declares three private fields for a login form, a counter and
' a runner. Every control field is declared WithEvents, so event handlers in the class can bind to
' it with Handles clauses. The form derives from the standard Windows Forms Form and implements
' IFormWithEXHandler and IShowFromMDI. Option Explicit On makes every variable in this part need a
' declaration before use.
Option Explicit On

Imports CodeEx
Imports CodeEx.Interrogator
Imports CodeEx.DelFuncs
Imports NMControls
Imports NMControls.cGuis
Imports CalviLio
Imports NMApp
Imports NMServiceFuncs
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports CodeEx.Accessories
Imports System.Threading
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports CodeEx.Debugger.CTimer
Imports NMLogic
Imports DalnoRo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements IFormWithEXHandler
    Implements IShowFromMDI

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Root ribbon control. Each RibbonPage field below is one of its pages, each RibbonPageGroup
    ''' sits on a page, and the BarButtonItem fields are the buttons placed in those groups. These
    ''' fields are WithEvents, so assigning a new instance to one moves any Handles-bound handlers
    ''' from the old instance to the new one.
    ''' </summary>
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents rpSelbenor As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents rpgSite As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bbUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barVenuesZones As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarConnections As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpgDevices As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarmsgMapping As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barTiers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barnotifyEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpgMessage As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barEscalation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barBreaks As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barUserGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barMapFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMaptest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barPagers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarService As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barPOI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barMarchineSeries As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rbClient As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarManageUsers As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarMessages As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSetLocation As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barNotGroups As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAvergeCallTimes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rbReports As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarSplitters As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rpMessageconfig As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup8 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barSplitterTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barMachines As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarPassThrough As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCallCounts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSitedataSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barCallDetails As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup29 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents barCameras As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAttendantResponseTimes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BaRmeberVisits As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Plain reference field with no initializer, so it is Nothing until code assigns a
    ''' frmServerLogin. Any use before that assignment throws a NullReferenceException.
    ''' </summary>
    Dim _frmLogin As frmServerLogin
    ''' <summary>
    ''' An Integer field with no initializer, so it starts at zero.
    ''' </summary>
    Dim _HiddenCount As Integer
    ''' <summary>
    ''' Starts as Nothing. It is not declared WithEvents, so no Handles clause can bind to events
    ''' the runner raises.
    ''' </summary>
    Dim _runner As FailDelRunner

End Class
