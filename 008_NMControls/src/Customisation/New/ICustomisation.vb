' Declares how a client form and its customisation data connect: ICustInfo carries a CustInfoType
' tag and a settable IClientForm reference, while IClientForm exposes its grid, ribbon and
' status-bar controls and receives an ICustInfo through SetCustomisationItems.
Imports NMApp.Client
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports AldaZa
Namespace Customisation.New
''' <summary>
''' Values start at 1, so the enum's default value of 0 matches no named member.
''' </summary>
Public Enum CustInfoType
    User  = 1
    Message  = 2
    Joined  = 3
    Base  = 4
    BaseBase  = 5
    UserView  = 6
End Enum
Public Interface IClientForm
    ReadOnly Property CMGrid() As GridControl 
    ReadOnly Property gvcurrentMessage() As GridView
    ReadOnly Property userview1() As UserAvailableView
    ReadOnly Property _chd() As AldaZa.GridColumnHeaderDrawer
    ReadOnly Property form As Form
    ReadOnly Property spl As Splitter
    ReadOnly Property rc As RibbonControl
    ReadOnly Property rsb As RibbonStatusBar
    ReadOnly Property bsz() As BarStaticItem
    Property infotype As CustInfoType
    Property CustomName() As string 
    Sub SetCustomisationItems(cinfo As ICustInfo, disablecust As Boolean)
    Sub Customise()
    ''' <summary>
    ''' RunSub has the same shape as Action(Of Object), so it can serve as this delegate's target.
    ''' </summary>
    ReadOnly Property Myaction As System.Action(Of Object)
    Sub RunSub(obj As Object)
End Interface
Public Interface ICustInfo
    Inherits ICustomData
    ReadOnly Property InfoType As CustInfoType
    Sub InitFromPrevVersion(cu As CustomInfo)
    ''' <summary>
    ''' Settable, so the info and its form can refer to each other.
    ''' </summary>
    Property ClientForm As IClientForm
    ReadOnly Property SerialisedType As Type
    Property CustomisationEnabled As Boolean
End Interface
End Namespace
Namespace LiveAv
Public Interface IFormWithLiveAverage
    Property _LiveAverageFuncs As LiveAverageFuncs
End Interface
End Namespace
