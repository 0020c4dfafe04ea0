' Loads user-group icons into an image collection and paints them, along with related icon lists,
' into grid cells for rows that expose icon names. InitRefresh fills the collection first and then
' creates the drawer, so ImageDrawer and UserCellDrawer return Nothing until it has run. The
' nested drawers form a chain: CellDrawer paints user-group icons, UserAllImageCellDrawer adds
' notify-group and zone icons, and UserAvailableCellDrawer also paints text and the focus border
' in other columns. Each drawer looks up images by name in its parent's collection.
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IListCollection
Imports DAL.Tables
Imports DAL.OBJ
Imports NMApp.Users
Imports DevExpress.Utils

Namespace ImageDrawing
Public Class UsergroupImageController
    Shared _inst As UsergroupImageController

    ''' <summary>
    ''' Images are looked up by name when drawing, so an icon name a row reports is shown only if it
    ''' was loaded here.
    ''' </summary>
    Protected WithEvents ImageCollection1 As New DevExpress.Utils.ImageCollection()


    Protected _cellDrawer As CellDrawer
    Public ReadOnly Property ImageDrawer As CellDrawer
        Get
            Return _cellDrawer
        End Get
    End Property

    Public ReadOnly Property UserCellDrawer As CellDrawer
        Get
            Return _cellDrawer
        End Get
    End Property


    Public Shared ReadOnly Property Inst As UsergroupImageController
        Get
            If _inst Is Nothing Then
                _inst = New UsergroupImageController
            End If
            Return _inst
        End Get
    End Property

    Public Sub InitRefresh()
        InitFromdb()
        _cellDrawer = getnewcelldraver()
    End Sub
    Protected Overridable Function InitFromdb() As ImageFromDBBase
        Me.ImageCollection1.Images.Clear()

        Dim lstg = UserGroup.DB.Getall

        Dim b As New ImageFromDBBase(Me.ImageCollection1)
        b.AddToImagelist(UserGroup.DB.Getall)


        Return b
    End Function
    Protected Overridable Function getnewcelldraver()
        ' Derived controllers override this to supply richer drawers; InitRefresh stores the
        ' result.
        Return New CellDrawer(Me)
    End Function

    Public Class CellDrawer
        Protected _parent As UsergroupImageController
        Sub New(parent As UsergroupImageController)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Lists the columns this drawer paints; the base drawer paints only the user-group images
        ''' column.
        ''' </summary>
        Protected Overridable Function ShouldDraw(FieldName As String) As Boolean
            If FieldName = UserAvailable.NProp.UserGroupImages Then
                Return True
            End If
            Return False
        End Function
        Public Shared Sub DrawCenteredString(e As RowCellCustomDrawEventArgs, stext As String)
            Using format As StringFormat = New StringFormat()
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            ' Clipping keeps long text inside the cell, and the format centres it both
            ' horizontally and vertically.
            e.Graphics.SetClip(e.Bounds)
            e.Graphics.DrawString(stext, e.Appearance.Font, Brushes.Black, e.Bounds, format)
            e.Graphics.ResetClip()
            End Using
        End Sub
        ''' <summary>
        ''' Paints only rows that expose icon names, and only in columns that ShouldDraw accepts. It
        ''' fills the cell with the row colour, collects the column's images and their total width,
        ''' then lays them out centred or from the left. Other cells keep Handled False, so the grid
        ''' or a derived drawer can paint them.
        ''' </summary>
        Public Overridable Sub Draw(e As RowCellCustomDrawEventArgs, gv As GridView, iscentered As Boolean)
            Dim ua = TryCast(gv.GetRow(e.RowHandle), IUsericonNames)
            Dim totImwidth As Integer
            If (ua IsNot Nothing) Then
                If ShouldDraw(e.Column.FieldName) Then
                    Using br As New SolidBrush(ua.Colour)
                        e.Graphics.FillRectangle(br, e.Bounds)
                    End Using
                    Dim lstimg = GetImages(ua, e.Column.FieldName, totImwidth)
                    If iscentered Then
                        CentreImages(e, totImwidth, lstimg, e.Graphics)
                    Else
                        Drawleft(e, totImwidth, lstimg)
                    End If
                    e.Handled = True
                End If
            End If
        End Sub
        Private Sub CentreImages(e As RowCellCustomDrawEventArgs, totimwidth As Integer, lstimg As List(Of Image), g As Graphics)
            Dim rectim As New Rectangle()

            If (lstimg.Count > 0) Then
                ' Splits the free width into equal gaps before, between and after the images: a
                ' 100-pixel cell with two 20-pixel images has 60 free pixels and gaps of 20, so
                ' the images start 20 and 60 pixels in. If the images are wider than the cell, the
                ' gap is negative and they overlap.
                Dim spacebetweenimgs As Single = (e.Bounds.Width - totimwidth) / (lstimg.Count + 1)
                Dim lastimX = CInt(spacebetweenimgs + e.Bounds.X)
                For Each im In lstimg
                    rectim.Y = e.Bounds.Y + (e.Bounds.Height - im.Height) / 2
                    rectim.X = lastimX
                    rectim.Width = im.Width
                    rectim.Height = im.Height
                    g.DrawImage(im, rectim)
                    lastimX = lastimX + (im.Width + spacebetweenimgs)
                Next
            End If

        End Sub

        Private Sub Drawleft(e As RowCellCustomDrawEventArgs, totimwidth As Integer, lstimg As List(Of Image))
            ' Images start 2 pixels in with 5-pixel gaps; each is drawn at its own width but
            ' stretched to the cell height.
            Dim fistimleft = e.Bounds.Left + 2
            Dim rectim As New Rectangle(fistimleft, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            For Each im In lstimg
                rectim.Width = im.Width
                ' An image that would reach the right edge is skipped, and because positions only
                ' grow, no later image is drawn either.
                If (fistimleft + im.Width) < (e.Bounds.Left + e.Bounds.Width) Then
                    e.Graphics.DrawImage(im, rectim)
                End If
                fistimleft = rectim.Left + im.Width + 5
                rectim.Location = New Point(fistimleft, rectim.Top)
            Next

        End Sub
        ''' <summary>
        ''' TotWidth is added to, not reset, so callers must pass it in at zero; Draw does this with
        ''' a fresh local. Names whose image lookup gives Nothing are skipped and add no width.
        ''' </summary>
        Protected Overridable Function GetImages(ua As IUsericonNames, fieldname As String, ByRef TotWidth As Integer) As List(Of Image)
            Dim lst As New List(Of Image)
            Dim im As Image


            If fieldname = UserAvailable.NProp.UserGroupImages Then
                For Each fle In ua.GetUsergroupIconNames
                    im = _parent.ImageCollection1.Images(fle)
                    If im IsNot Nothing Then
                        TotWidth = TotWidth + im.Width
                        lst.Add(im)
                    End If
                Next
            End If

            Return lst
        End Function


    End Class

    ''' <summary>
    ''' Adds the notify-group images column and the zone images column, while the user-group column
    ''' still comes from the base GetImages.
    ''' </summary>
    Public Class UserAllImageCellDrawer : Inherits CellDrawer
        Private _dictNe As New Dictionary(Of Integer, NotifyEvent)
        Sub New(dictNe As Dictionary(Of Integer, NotifyEvent), parent As UserImageController)
            MyBase.new(parent)
            _dictNe = dictNe
        End Sub
        Protected Overrides Function ShouldDraw(FieldName As String) As Boolean
            If FieldName = UserAvailable.NProp.ZoneImages Or FieldName = UserAvailable.NProp.UserGroupImages Then
                Return True
            ElseIf FieldName = UserAvailable.NProp.Images Then
                Return True
            End If
            Return False
        End Function
        Protected Overrides Function GetImages(ua As IUsericonNames, fieldname As String, ByRef totwidth As Integer) As List(Of Image)
            ' The base call fills the list for the user-group column and leaves it empty for the
            ' others, so each column gets only its own icons.
            Dim lst As List(Of Image) = MyBase.GetImages(ua, fieldname, totwidth)
            Dim im As Image
            If fieldname = UserAvailable.NProp.Images Then
                ' The icon names come from passing the row the notify-event map supplied by the
                ' controller.
                For Each fle In ua.GetNEGroupIconNames(_dictNe)
                    im = _parent.ImageCollection1.Images(fle)
                    If im IsNot Nothing Then
                        totwidth = totwidth + im.Width
                        lst.Add(im)
                    End If
                Next
            ElseIf fieldname = UserAvailable.NProp.ZoneImages Then
                For Each fle In ua.GetZoneImageNames
                    im = _parent.ImageCollection1.Images(fle)
                    If im IsNot Nothing Then
                        totwidth = totwidth + im.Width
                        lst.Add(im)
                    End If
                Next
            End If
            Return lst
        End Function
    End Class
    Public Class UserAvailableCellDrawer : Inherits UserAllImageCellDrawer

        Sub New(dictNe As Dictionary(Of Integer, NotifyEvent), parent As UserImageController)
            MyBase.New(dictNe, parent)

        End Sub
        Protected Overrides Function ShouldDraw(FieldName As String) As Boolean
            If FieldName = UserAvailable.NProp.ZoneImages Or FieldName = UserAvailable.NProp.UserGroupImages Then
                Return True
            ElseIf FieldName = UserAvailable.NProp.Images Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Image columns are painted by the base Draw. Any other cell of a row with icon names is
        ''' filled with the row colour and given its text. The first visible column is always marked
        ''' handled, and it is framed in black when its row is focused.
        ''' </summary>
        Public Overrides Sub Draw(e As RowCellCustomDrawEventArgs, gv As GridView, iscentered As Boolean)
            MyBase.Draw(e, gv, iscentered)
            Dim ua = TryCast(gv.GetRow(e.RowHandle), IUsericonNames)
            If ua IsNot Nothing Then
                If Not e.Handled Then
                    FillRectangle(e, gv, ua)
                    e.Handled = DrawString(e, True, ua)
                End If
                If e.Column.VisibleIndex = 0 Then
                    Drawborder(e, gv)
                    e.Handled = True
                End If
            End If

        End Sub

        Private Sub FillRectangle(e As RowCellCustomDrawEventArgs, gv As GridView, ua As IUsericonNames)
            If (e.RowHandle = gv.FocusedRowHandle) AndAlso ua.Colour = Color.White Then
                e.Cache.FillRectangle(ua.Colour, e.Bounds)
            Else
                e.Cache.FillRectangle(ua.Colour, e.Bounds)
            End If
        End Sub
        ''' <summary>
        ''' Uses the row's text for the column, and falls back to the display text when that text is
        ''' empty and balwaysDraw is set; it returns False only when nothing is drawn. With
        ''' balwaysDraw True, as Draw passes it, it always returns True.
        ''' </summary>
        Private Function DrawString(e As RowCellCustomDrawEventArgs, balwaysDraw As Boolean, ua As IUsericonNames) As Boolean
            Dim stext = ""
            stext = ua.GetBoolString(e.Column.FieldName)
            If stext = "" Then
                If balwaysDraw Then
                    stext = e.DisplayText
                Else
                    Return False
                End If
            End If
            DrawCenteredString(e, stext)
            Return True
        End Function
        Private Sub Drawborder(e As RowCellCustomDrawEventArgs, gv As GridView)
            If e.Column.VisibleIndex = 0 AndAlso e.RowHandle = gv.FocusedRowHandle Then
                Using p As New Pen(Color.Black)
                    p.Width = 3.0F
                    e.Cache.DrawRectangle(p, e.Bounds)
                End Using
            End If
        End Sub
    End Class


End Class
End Namespace
