' Base for a tile that shows a name label and a value label inside a rectangle on a parent form.
' SetRect stores the rectangle, then resizes and moves both labels, scaling their fonts with the
' tile height. The selection border is drawn straight onto the parent form's surface and erased by
' drawing it again in the form's back color. CreateControls must run before the first SetRect.
' ParentForm must be set before a selection change, or a move of a selected tile, causes drawing.
' Clicks on either label are raised again as the tile's own MouseClick.
Imports System.Drawing.Drawing2D
Imports GPI
Imports ControlPos.Rects
Imports System.Windows.Forms
Imports System.Windows.Forms.LinkLabel

Imports DormerixInt
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.LabelControl
Imports AldaZa
Imports DevExpress.XtraGauges.Core.Drawing
Imports DORMERIX


Namespace Sensors.CountMe
Public Class cIControlbase : Implements ILocationSize



    '3 coulors used in this project
    Protected Shared BrushNavy As New SolidBrushObject("Color:#000080") '(Navyhex)
    Protected Shared BrushGreen As New SolidBrushObject("Color:#8CBE5C")
    Protected Shared BrushRed As New SolidBrushObject("Color:#ED8D77")

    Friend Shared Navyhex As String = "#000080"
    Friend Shared Greenhex As String = "#008000"
    Friend Shared redhex As String = "#FF0000"
    Friend Shared YELLOWHEX As String = "#FFFF00"
    Friend Shared ORANGEHEX As String = "#FFA500"

    Protected WithEvents lblName As LabelControl
    Protected WithEvents lbValue As LabelControl
    Public Sub New()
    End Sub
    Protected _Blinkon As Boolean = True
    ''' <summary>
    ''' The height kept for the labels; it stays 60 until the first SetRect works it out from the
    ''' fonts.
    ''' </summary>
    Protected LABEL_AREA_HEIGHT As Integer = 60
    Event SelectOrAcknowledge(sensor As CMeZoneControl, isselected As Boolean)
    Public Event MouseClick(sender As Object, e As MouseEventArgs)
    Protected _index As Integer
    Protected _rect As Rectangle

    Private _ParentForm As Form
    Private _nameFont As Font
    Private _valueFont As Font
    Protected _IsSelected As Boolean

    Public Overridable Sub SetRect(rect As Rectangle) Implements ILocationSize.SetRect
        Rect = rect
        setLabelLocationssize(rect)
    End Sub

    Public Property Rect As Rectangle
        Get
            Return _rect
        End Get
        Set(value As Rectangle)

            ' When a selected tile moves, its old border is first erased at the old rect and then
            ' drawn again at the new rect, so no outline is left behind on the form.
            If _rect <> value Then
                If _IsSelected Then
                    DrawBorder(Nothing, True, False)
                End If
            End If

            _rect = value
            If _IsSelected Then
                DrawBorder(Nothing, True, True)
            End If

        End Set
    End Property
    Public Overridable Property Location As Point Implements ILocationSize.Location
        Get
            Return _rect.Location
        End Get
        Set(value As Point)
            Rect = New Rectangle(value, Me._rect.Size)
            _rect.Location = value
        End Set
    End Property

    Public Overridable Sub SetLocation(pt As Point) Implements ILocationSize.SetLocation

    End Sub

    Public Overridable Property RectSize As Size Implements ILocationSize.RectSize
        Get
            Return _rect.Size
        End Get
        Set(value As Size)

        End Set
    End Property
    Public Overridable Sub CreateControls()
        lblName = New LabelControl()

        lbValue = New LabelControl

        BuildLabels()

    End Sub


    ''' <summary>
    ''' The size grows by one point for every 40 pixels of height, with a floor of 8.25; for
    ''' example, height 600 gives 15 and height 200 gives 8.25.
    ''' </summary>
    Protected ReadOnly Property Fontsize(rect As Rectangle) As Single
        Get
            Return Math.Max(rect.Height / 40, 8.25)
        End Get
    End Property

    Private Sub setLabelLocationssize(rect As Rectangle)
        Dim fntsize = Fontsize(rect)

        lblName.Location = New Point(rect.Location.X + 1, rect.Location.Y + 1)
        lblName.Size = New Size(rect.Width * 4 / 6, fntsize * 1.8)
        lbValue.Location = New Point(rect.X + 1, rect.Location.Y + (fntsize * 2))
        ' The new font is assigned before the old one is disposed, so the label never holds a
        ' disposed font; this happens on every SetRect.
        Dim oldNameFont = _nameFont
        _nameFont = New Font("Tahoma", fntsize, FontStyle.Bold)
        lblName.Appearance.Font = _nameFont
        If oldNameFont IsNot Nothing Then oldNameFont.Dispose()

        lbValue.Size = New Size(rect.Width * 4 / 6, fntsize * 1.8)
        Dim oldValueFont = _valueFont
        _valueFont = New Font("Arial", fntsize, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lbValue.Appearance.Font = _valueFont
        If oldValueFont IsNot Nothing Then oldValueFont.Dispose()

        ' With a font size of 15, each label is 27 high, so the area is 27+27+9+20=83.
        LABEL_AREA_HEIGHT = lbValue.Size.Height + lblName.Size.Height + fntsize * 0.6 + 20
    End Sub

    Protected Sub BuildLabels()
        ' 
        ' lblName
        ' 
        Me.lblName.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Appearance.ForeColor = System.Drawing.Color.Black
        Me.lblName.Appearance.Options.UseBackColor = True
        Me.lblName.Appearance.Options.UseFont = True
        Me.lblName.Appearance.Options.UseForeColor = True
        Me.lblName.Appearance.Options.UseTextOptions = True
        Me.lblName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblName.Name = "lblName"
        Me.lblName.TabIndex = 94
        Me.lblName.Text = ""

        Me.lblName.TabStop = True

        ' 
        ' lblTempCelcius
        ' 
        Me.lbValue.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lbValue.Appearance.ForeColor = System.Drawing.Color.Black
        Me.lbValue.Appearance.Options.UseBackColor = True
        Me.lbValue.Appearance.Options.UseFont = True
        Me.lbValue.Appearance.Options.UseForeColor = True
        Me.lbValue.Appearance.Options.UseTextOptions = True
        Me.lbValue.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbValue.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lbValue.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbValue.Name = "lblTempCelcius"
        Me.lbValue.TabIndex = 95
        Me.lbValue.Text = "Value"
        Me.lbValue.TabStop = True
    End Sub

    Protected Sub RaiseAckEvent(isselected As Boolean)
        RaiseEvent SelectOrAcknowledge(Me, isselected)
    End Sub

    Public Overridable Property ParentForm As Form
        Get
            Return _ParentForm
        End Get
        Set(ByVal value As Form)
            _ParentForm = value
        End Set
    End Property

    Public Property IsSelected As Boolean
        Get
            Return _IsSelected
        End Get
        Set(ByVal value As Boolean)

            Dim borderchange As Boolean
            ' Only a real change causes a redraw, and the new value is stored first because
            ' DrawBorder(Nothing) reads _IsSelected to choose between drawing and erasing.
            If value <> _IsSelected Then
                borderchange = True
            End If


            _IsSelected = value

            If borderchange Then
                DrawBorder(Nothing)
            End If
        End Set
    End Property

    Public Overridable Sub DrawBorder(g As Graphics, Optional forceBorderdraw As Boolean = False, Optional vis As Boolean = False)
        ' A Graphics is created on the parent form's handle only when none is passed, and only
        ' that one is disposed here; a Graphics that is passed in stays with the caller.
        Dim ownsG As Boolean = g Is Nothing
        If g Is Nothing Then g = Graphics.FromHwnd(ParentForm.Handle)

        Dim drE As Boolean
        ' forceBorderdraw lets the caller choose to draw or erase whatever the selection state is,
        ' which the Rect setter uses to erase at the old position.
        If forceBorderdraw Then
            drE = vis
        Else
            drE = _IsSelected

        End If

        ' The outline starts 8 pixels left of the tile and is 15% narrower; for example, a width
        ' of 200 gives x-8 and a width of 170.
        Dim borderAreaAddOn As Integer = _rect.Width * 0.15
        If drE Then
            g.DrawRectangle(Pens.Black, New Rectangle(_rect.X - 8, _rect.Y, _rect.Width - borderAreaAddOn, _rect.Height))
        Else
            ' Erasing paints the same rectangle in the form's back color, so whatever lay under
            ' that line is painted over as well.
            Using p As New Pen(ParentForm.BackColor)
                g.DrawRectangle(p, New Rectangle(_rect.X - 8, _rect.Y, _rect.Width - borderAreaAddOn, _rect.Height))
            End Using
        End If
        If ownsG Then g.Dispose()
    End Sub
    Protected Sub raisemouseClick(e As MouseEventArgs)
        RaiseEvent MouseClick(Me, e)
    End Sub
    Private Sub lblName_MouseClick(sender As Object, e As MouseEventArgs) Handles lblName.MouseClick
        ' Label-relative coordinates are shifted by the label's location, so subscribers get the
        ' point in the labels' parent surface, the same space as Rect.
        Dim nwe = New MouseEventArgs(e.Button, e.Clicks, e.X + lblName.Location.X, e.Y + lblName.Location.Y, e.Delta)
        raisemouseClick(nwe)
    End Sub
    Private Sub lbValue_MouseClick(sender As Object, e As MouseEventArgs) Handles lbValue.MouseClick
        Dim nwe = New MouseEventArgs(e.Button, e.Clicks, e.X + lbValue.Location.X, e.Y + lbValue.Location.Y, e.Delta)
        raisemouseClick(nwe)

    End Sub


End Class

End Namespace
