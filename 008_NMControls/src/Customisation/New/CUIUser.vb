' Customisation data for the user-availability view on a client form, covering fonts, column
' header colour, saved grid layout and whether customisation is enabled. NEExcludes and Zones pass
' straight through to the shared UI data, which is the parent's when a parent is set, so sibling
' customisations under one parent see the same values. SetAllCustomItems acts only when the form
' has a user view and there is no parent or the parent has ViewUsers set. Layout restore and save
' also require the view to be visible, and restore falls back to the shared user layout file.
Imports System.Drawing
Imports NMApp.Client

Namespace Customisation.New
Public Class CUIUser
    Inherits CustomDataUI


    Public Sub New(parent As JoinedCustInfo)
        MyBase.New(parent)
    End Sub

    Public Overrides ReadOnly Property InfoType As CustInfoType
        Get
            Return CustInfoType.User
        End Get
    End Property

    Public ReadOnly Property GridFontString As String
        Get
            Return Me.Font.ToString
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes go to SharedDataUIInfo, not to this instance, so with a parent the value is
    ''' shared with the parent's other customisations.
    ''' </summary>
    Public Property NEExcludes As String
        Get
            Return SharedDataUIInfo.NEExcludes
        End Get
        Set(value As String)
            Me.SharedDataUIInfo.NEExcludes = value
        End Set
    End Property
    Public Property Zones As String
        Get
            Return SharedDataUIInfo.Zones
        End Get
        Set(value As String)
            Me.SharedDataUIInfo.Zones = value
        End Set
    End Property


    Public Sub SetgridFonts(frm As IClientForm)
        With frm
            Dim ff As Font = Me.Font.GetFont
            ' The null-conditional call makes this a no-op for forms without a user view.
            .userview1?.SetFonts(ff)

            ff = Me.Font.GetFont
        End With

    End Sub
    ''' <summary>
    ''' Puts the same font on header and rows of any grid passed in; Nothing is ignored.
    ''' </summary>
    Public Sub SetUserFonts(gv As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim ff As Font = Me.Font.GetFont

        If gv IsNot Nothing Then
            gv.Appearance.HeaderPanel.Font = ff
            gv.Appearance.HeaderPanel.Options.UseFont = True

            gv.Appearance.Row.Font = ff
            gv.Appearance.Row.Options.UseFont = True
        End If
    End Sub

    Public Sub SetAllCustomItems(frm As IClientForm, bshouldrestore As Boolean)
        ' With no parent the view is always set up; with a parent it is set up only when that
        ' parent has ViewUsers enabled.
        If frm.userview1 IsNot Nothing AndAlso (Me.Parent Is Nothing OrElse Me.Parent.ViewUsers = True) Then
            frm.userview1.Init()
            Me.SetgridFonts(frm)
            frm.userview1.ColumnHeaderColour = Me.ColumnHeadercolour.GetColour
            ' The per-form layout is applied here without the visibility check; if bshouldrestore
            ' is set, RestorefromViewLayout applies it again, or the shared fallback, when the
            ' view is visible.
            Dim s As String = Me.LayoutFile(frm)
            If IO.File.Exists(s) Then
                frm.userview1.gvUserAvailable.RestoreLayoutFromXml(s)
            End If
            If bshouldrestore Then
                RestorefromViewLayout(frm)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fonts and colour go to the view passed in, but the layout restore still works on
    ''' frm.userview1.
    ''' </summary>
    Public Sub InitUserView(userview1 As UserAvailableView, frm As IClientForm)
        Dim ff As Font = Me.Font.GetFont
        userview1.SetFonts(ff)

        userview1.ColumnHeaderColour = Me.ColumnHeadercolour.GetColour
        RestorefromViewLayout(frm)
    End Sub
    Public Overrides Sub InitFromPrevVersion(cu As CustomInfo)
        Font = cu.UserFont

        ColumnHeadercolour = cu.UserViewColorColumnHeadercolour
        MyBase.InitFromPrevVersion(cu)
    End Sub

    Protected Shared Function GetFileName(name As String)
        Return "Cust" & name & "_" & CustInfoType.User.ToString & ".xml"
    End Function

    Public Sub EnableCustomisation(frm As IClientForm, benable As Boolean)
        ' The flag is stored even when the form has no user view.
        CustomisationEnabled = benable
        If frm.userview1 IsNot Nothing Then
            frm.userview1.EnableCustomisation(benable)
        End If
    End Sub

    Public Sub New()

    End Sub

    Public Overrides Sub Deserialise(frm As IClientForm, ByRef serr As String)
        Me.lDeserialise(Of CUIUser)(frm, serr)
    End Sub

    Overloads Function CloneMe(Parent As JoinedData) As CUIUser

        Return lCloneMe(Of CUIUser)(Parent)
    End Function

    Public Overrides Sub RestorefromViewLayout(frm As IClientForm)
        ' Nothing is restored while the view is hidden or absent.
        If frm.userview1 IsNot Nothing AndAlso frm.userview1.Visible Then

            Dim s As String = Me.LayoutFile(frm)
            If Not IO.File.Exists(s) Then
                s = CustomInfo.UserViewLayoutFile & ".xml"
            End If
            If IO.File.Exists(s) Then
                frm.userview1.gvUserAvailable.RestoreLayoutFromXml(s)
            End If
        End If
    End Sub

    Public Overrides Sub SaveViewLayout(frm As IClientForm)
        ' Saving is skipped for a hidden view, and there is no fallback file on save.
        If frm.userview1 IsNot Nothing AndAlso frm.userview1.Visible Then
            Dim s As String = Me.LayoutFile(frm)
            frm.userview1.gvUserAvailable.SaveLayoutToXml(s)
        End If
    End Sub

End Class
End Namespace
