' A DevExpress custom editor that draws a live average display through a LiveAverageFuncs object.
' The repository item holds the display settings and that object, the editor exposes the item, the
' view info links back to it, and the painter draws through it. The static constructors of both
' the repository item and the editor call the registration, which ties the four types together
' under one editor name with a painter kept in a shared field. At paint time the painter reaches
' LAF through the view info, shrinks the bounds by Margin, passes size, font and colour to LAF,
' paints a background and lets LAF draw.
Imports System.Drawing
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Resources
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Design
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Drawing
Imports NMLogic
Imports DevExpress.XtraEditors.Mask
Imports NMControls.LiveAv

<UserRepositoryItem("RegisterLiveAverageCtl")> _
Public Class RepositoryItemLiveAverageCtl
    Inherits RepositoryItem
    Implements LiveAverageFuncs.IParent

    ''' <summary>
    ''' Registers the editor as soon as the type is first used, so the editor name is known before
    ''' any instance exists.
    ''' </summary>
    Shared Sub New()
        RegisterLiveAverageCtl()
    End Sub

    Private Shared _LiveAverageCtlPainter As LiveAverageCtlPainter

    ''' <summary>
    ''' Does not chain to the parameterless constructor, so the black back colour is not set and LAF
    ''' stays Nothing; the painter then draws nothing until LAF is assigned.
    ''' </summary>
    Public Sub New(ByVal frm As Form)
        Me.Parent = frm
    End Sub

    Public Sub New()

        Me.Appearance.BackColor = System.Drawing.Color.Black

        ' Passes this item as the IParent, so LAF reads the title, fonts, sub-text colour and
        ' split value from this item.
        _laf = New LiveAverageFuncs(Me)
    End Sub

    Public Const CustomEditName As String = "LiveAverageCtl"
    Private _laf As LiveAverageFuncs
    Property LAF() As LiveAverageFuncs
        Get
            Return _laf
        End Get
        Set(ByVal value As LiveAverageFuncs)
            _laf = value
            ' Re-points the object's Parent to this item, so an LAF taken from another item reads
            ' this item's settings from then on.
            If _laf IsNot Nothing Then _laf.Parent = Me
        End Set
    End Property

    Private _Parent As IFormWithLiveAverage
    Public Property Parent() As IFormWithLiveAverage
        Get
            Return _Parent
        End Get
        Set(ByVal value As IFormWithLiveAverage)
            _Parent = value

        End Set
    End Property

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return CustomEditName
        End Get
    End Property

    ''' <summary>
    ''' Each call makes a new painter, stores it in the shared field and adds a registration entry;
    ''' no toolbox image is given.
    ''' </summary>
    Public Shared Sub RegisterLiveAverageCtl()
        Dim img As Image = Nothing
        _LiveAverageCtlPainter = New LiveAverageCtlPainter()
        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(LiveAverageCtl), GetType(RepositoryItemLiveAverageCtl), GetType(LiveAverageCtlViewInfo), _LiveAverageCtlPainter, True, img))
    End Sub

    Public Overrides Sub Assign(ByVal item As RepositoryItem)
        ' The Try/Finally makes EndUpdate run even on the early return, so the update batch is
        ' always closed.
        BeginUpdate()
        Try
            MyBase.Assign(item)
            Dim source = TryCast(item, RepositoryItemLiveAverageCtl)
            ' When the item is another repository type, only the base settings are copied.
            If source Is Nothing Then
                Return
            End If
            ' LAF is copied by reference, so the source and this item share one object, whose
            ' Parent becomes this item through the setter.
            LAF = source.LAF
            Me.Parent = source.Parent
            Margin = source.Margin
            MainTitle = source._MainTitle
            DrawSplitCommentPerc = source.DrawSplitCommentPerc
            _SubTextColor = source._SubTextColor
            MainTitleFont = source._MainTitleFont
            _SubTextFont = source._SubTextFont
            ' This dereferences Parent, which was just copied from the source, so it is skipped
            ' when the source item has no Parent.
            If Parent IsNot Nothing Then Parent._LiveAverageFuncs = LAF
        Finally
            EndUpdate()
        End Try
    End Sub

    Private _Margin As New Padding(3)
    Public Property Margin() As Padding
        Get
            Return _Margin
        End Get
        Set(ByVal value As Padding)
            _Margin = value
        End Set
    End Property

    Private _DrawSplitCommentPerc As Single = 0.6
    Public Property DrawSplitCommentPerc() As Single Implements LiveAverageFuncs.IParent.DrawSplitCommentPerc
        Get
            Return _DrawSplitCommentPerc
        End Get
        Set(ByVal value As Single)
            _DrawSplitCommentPerc = value
        End Set
    End Property

    Private _MainTitle As String = "Average Call Time"
    Public Property MainTitle() As String Implements LiveAverageFuncs.IParent.MainTitle
        Get
            Return _MainTitle
        End Get
        Set(ByVal value As String)

            _MainTitle = value
        End Set
    End Property

    Private _MainTitleFont As New System.Drawing.Font("Tahoma", 14.25, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public Property MainTitleFont() As System.Drawing.Font Implements LiveAverageFuncs.IParent.MainTitleFont
        Get
            Return _MainTitleFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            _MainTitleFont = value
        End Set
    End Property

    Private _SubTextFont As New Font("Tahoma", 10.25, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public Property SubTextFont() As Font Implements LiveAverageFuncs.IParent.SubTextFont
        Get
            Return _SubTextFont
        End Get
        Set(ByVal value As Font)
            _SubTextFont = value
        End Set
    End Property

    ''' <summary>
    ''' Alpha 255 makes the sub-text colour fully opaque.
    ''' </summary>
    Private _SubTextColor As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 105, 155, 207)
    Public Property SubTextColor() As System.Drawing.Color Implements LiveAverageFuncs.IParent.SubTextColor
        Get
            Return _SubTextColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _SubTextColor = value
        End Set
    End Property

    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'RepositoryItemLiveAverageCtl
        '
        Me.Appearance.Font = New Font("Tahoma", 11.25, System.Drawing.FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.Appearance.ForeColor = System.Drawing.Color.Tomato
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class

<ToolboxItem(True)> _
Public Class LiveAverageCtl
    Inherits BaseEdit

    Shared Sub New()
        RepositoryItemLiveAverageCtl.RegisterLiveAverageCtl()
    End Sub

    ''' <summary>
    ''' Only calls the base; sizing for drawing is done on each paint through laf.Resize.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Shadows ReadOnly Property Properties() As RepositoryItemLiveAverageCtl
        ' NOTE. The only change is in the type of property
        ' returned. The RepositoryItemLiveAverageCtl
        ' type is specific to the control being developed.
        Get
            ' TryCast yields Nothing instead of throwing when the base Properties is another
            ' repository type.
            Return TryCast(MyBase.Properties, RepositoryItemLiveAverageCtl)
        End Get
    End Property
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return RepositoryItemLiveAverageCtl.CustomEditName
        End Get

    End Property

End Class
Public Class LiveAverageCtlViewInfo

    Inherits BaseEditViewInfo
    Public Sub New(ByVal item As RepositoryItem)
        MyBase.New(item)

    End Sub
    Public ReadOnly Property parent() As RepositoryItemLiveAverageCtl
        Get
            ' DirectCast throws if the owner is another repository type; the painter depends on
            ' this cast.
            Return DirectCast(Me.Owner, RepositoryItemLiveAverageCtl)
        End Get
    End Property
End Class


Public Class LiveAverageCtlPainter

    Inherits BaseEditPainter
    Private _hotdone As Boolean

    Public Sub New()
    End Sub

    Protected Overrides Sub DrawContent(ByVal info As ControlGraphicsInfoArgs)

        ' With no LAF set, the whole block is skipped and not even the background is painted.
        Dim laf = DirectCast(info.ViewInfo, LiveAverageCtlViewInfo).parent.LAF
        If laf Is Nothing = False Then
            Dim ptr = DirectCast(info.ViewInfo, LiveAverageCtlViewInfo).parent
            Dim margin = ptr.Margin
            ' With bounds (0,0,200,100) and the default margin of 3 on each side, rect is
            ' (3,3,194,94).
            Dim rect As New Rectangle(info.Bounds.X + margin.Left, info.Bounds.Y + margin.Top, info.Bounds.Width - margin.Left - margin.Right, info.Bounds.Height - margin.Top - margin.Bottom)
            laf.Resize(info.Graphics, rect, ptr.Margin)
            laf.Font = ptr.Appearance.Font
            laf.ForeColor = ptr.Appearance.ForeColor
            ' In the hot state the area is filled with the item's back brush (black by default);
            ' otherwise the parent's background shows through.
            If info.ViewInfo.State = ObjectState.Hot Then
                info.Graphics.FillRectangle(ptr.Appearance.GetBackBrush(info.Cache), info.Bounds)
            Else
                MyBase.DrawParentBackground(info)
            End If

            ' LAF draws last, so its output lies on top of the background just painted.
            laf.Draw(info.Graphics, rect)
        End If

    End Sub
End Class
