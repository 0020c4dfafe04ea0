' Renders a live average-time panel: a minutes:seconds value drawn as four line-segment digits on
' the left, and a title plus a period subtitle on the right. Resize must run before Draw, because
' it computes the title, subtitle and digit rectangles and creates the four digit slots that
' DrawLeftCenter indexes. Each slot (a Numberrect subclass) owns ten glyph objects (Number
' subclasses), and each glyph rebuilds its line list whenever the slot rectangle changes. The host
' supplies fonts, title, colours and the split ratio through IParent. The average value, the
' period and reloading come from the shared AveragecallTimeGetter instance. GpRect is a second
' digit builder that produces GraphicsPath polylines.
Imports System.Drawing.Drawing2D
Imports NMLogic
Imports ControlPos

Namespace LiveAv

  ''' <summary>
  ''' Holds the layout rectangles computed by Resize and the time value drawn by Draw. The parent
  ''' must be assigned, through the constructor or Parent, before Resize or Draw, since both read
  ''' from it.
  ''' </summary>
  Public Class LiveAverageFuncs
#Region "fields"
    ''' <summary>
    ''' Time shown by the digits. Only its Minutes and Seconds components are drawn, so hours are
    ''' dropped. It defaults to 57 seconds, which stays on screen in TESTMODE because
    ''' GetAverageTimes then skips the refresh.
    ''' </summary>
    Private _average As New TimeSpan(0, 0, 57)
    Private _leftNumrec As Rectangle
    Private _rightNumRect As Rectangle
    ''' <summary>
    ''' When True, Draw also renders into a bitmap and saves it, and GetAverageTimes leaves _average
    ''' untouched.
    ''' </summary>
    Public TESTMODE As Boolean = False
    ''' <summary>
    ''' Used only for the colon between the digit pairs; the digits themselves are stroked as lines.
    ''' </summary>
    Public Property Font As System.Drawing.Font = New System.Drawing.Font("Tahoma", 14.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    ''' <summary>
    ''' Colour of the digit strokes, the colon and the main title.
    ''' </summary>
    Public Property ForeColor As Color = Color.Tomato
    Private _TitleCommentRect As Rectangle
    Private _SubtextRect As Rectangle
    Private _parent As IParent
    Private _totalNumRect As Rectangle

#End Region
    ''' <summary>
    ''' Leaves the parent unset, so Parent must be assigned before Resize reads the split ratio and
    ''' fonts.
    ''' </summary>
    Public Sub New()

    End Sub
    Sub New(parent As IParent)
      _parent = parent

    End Sub

    Public Property Parent As IParent
      Get
        Return _parent
      End Get
      Set(value As IParent)
        _parent = value
      End Set
    End Property

    Public Overloads Sub Resize(g As Graphics, bounds As Rectangle, margin As System.Windows.Forms.Padding)
      If bounds.Equals(_lastbounds) Then Exit Sub
      ' Despite the name, this is the width of the left digit area: what remains after the comment
      ' share. For example, width 400 with DrawSplitCommentPerc 0.6 gives 400 − 240 = 160, leaving
      ' 240 for the text.
      Dim rightrectwidth = CInt((bounds.Width - Math.Truncate(bounds.Width * _parent.DrawSplitCommentPerc)))
      ' Splits the height between title and subtitle in proportion to their font heights. Height
      ' 100 with font heights 20 and 10 gives CInt(66.67) = 67 for the title and 33 for the
      ' subtitle.
      Dim rightrectheight As Integer = CInt(bounds.Height * _parent.MainTitleFont.Height / (_parent.SubTextFont.Height + _parent.MainTitleFont.Height))
      _TitleCommentRect = New Rectangle(bounds.X + rightrectwidth, bounds.Y, bounds.Width - rightrectwidth, rightrectheight)
      _SubtextRect = New Rectangle(bounds.X + rightrectwidth, _TitleCommentRect.Bottom, bounds.Width - rightrectwidth, bounds.Height - rightrectheight)
      ' From here on bounds is only the left digit area, which the colon rectangle and the digit
      ' slots are laid out in.
      bounds = New Rectangle(bounds.X, bounds.Y, rightrectwidth, bounds.Height)
      _totalNumRect = New Rectangle(bounds.X, bounds.Y, bounds.Width, bounds.Height)
      _leftNumrec = New Rectangle(bounds.X, bounds.Y, bounds.Width / 2, bounds.Height)
      _rightNumRect = New Rectangle(bounds.X + bounds.Width / 2, bounds.Y, bounds.Width / 2, bounds.Height)

      ' Creates the four slots on the first call, then re-lays all of them, with their glyphs, for
      ' the new area.
      GetNumberRects(bounds)

    End Sub

    ''' <summary>
    ''' Minutes fill the first two slots and seconds the last two. Each one-character string is
    ''' implicitly converted to Int16 when passed to Numberrect.Draw, so "7" selects glyph 7.
    ''' </summary>
    Private Sub DrawLeftCenter(g As Graphics, brush As Brush)

      Dim halfh As Integer = Font.GetHeight(g) / 2

      Dim sv As String = GetSval(_average.Minutes)
      ' A 3-pixel pen gives the segment digits their stroke weight; it is disposed at the end of
      ' the method.
      Dim p As New Pen(ForeColor)
      p.Width = 3
      Dim s As String = sv.Chars(0)
      _lstNum(0).Draw(s, g, p)

      s = sv.Chars(1)
      _lstNum(1).Draw(s, g, p)


      sv = GetSval(_average.Seconds)

      s = sv.Chars(0)
      _lstNum(2).Draw(s, g, p)

      s = sv.Chars(1)
      _lstNum(3).Draw(s, g, p)
      Dim sf As New StringFormat
      sf.LineAlignment = StringAlignment.Center
      sf.Alignment = StringAlignment.Center
      ' The colon is centred over the whole digit area. That places it in the wider gap the slot
      ' layout leaves between the second and third digits.
      g.DrawString(":", Font, brush, _totalNumRect, sf)
      p.Dispose()
      sf.Dispose()

    End Sub


    ''' <summary>
    ''' Draws the title vertically centred in the upper rectangle, and DisplayPeriod in the lower
    ''' rectangle using the subtitle font and colour.
    ''' </summary>
    Private Sub DrawRight(g As Graphics, brush As Brush)

      Dim sf As New StringFormat
      sf.LineAlignment = StringAlignment.Center
      g.DrawString(_parent.MainTitle, _parent.MainTitleFont, brush, _TitleCommentRect, sf)

      Using subBrush As New SolidBrush(_parent.SubTextColor)
        g.DrawString(DisplayPeriod, _parent.SubTextFont, subBrush, _SubtextRect, sf)
      End Using
      sf.Dispose()


    End Sub
    ''' <summary>
    ''' Clips to bounds, then draws digits and text at the positions fixed by the last Resize;
    ''' bounds itself does not move them.
    ''' </summary>
    Friend Sub Draw(g As Graphics, bounds As Rectangle)
      Dim brush As Brush = New SolidBrush(ForeColor)
      g.SetClip(bounds)
      DrawLeftCenter(g, brush)


      DrawRight(g, brush)
      If TESTMODE Then
        If bounds.Width > 30 Then
          ' The test render reuses the same layout rectangles and saves to LiveAverage.bmp in the
          ' current working directory. Rebinding g affects only this local parameter, not the
          ' caller's Graphics.
          Dim bm = New Bitmap(bounds.Width, bounds.Height)

          g = Graphics.FromImage(bm)
          g.FillRectangle(Brushes.White, bounds)

          DrawLeftCenter(g, brush)


          DrawRight(g, brush)

          bm.Save("LiveAverage.bmp")
          g.Dispose()
          bm.Dispose()
        End If
      End If
      brush.Dispose()

    End Sub

#Region "drawing part"

    ''' <summary>
    ''' Returns two characters, so DrawLeftCenter can always read Chars(0) and Chars(1). Format with
    ''' "00" turns 7 into "07", and zero or negative input gives "00"; Minutes and Seconds never
    ''' exceed 59.
    ''' </summary>
    Private Function GetSval(intval As Integer) As String
      If intval > 0 Then
        Return Format(intval, "00")
      End If
      Return "00"
    End Function


#End Region

#Region "new number drawing"

    ''' <summary>
    ''' Four digit slots in display order: minute tens, minute units, second tens, second units. The
    ''' list is Nothing until the first Resize.
    ''' </summary>
    Private _lstNum As List(Of Numberrect)

    ''' <summary>
    ''' The slot list is built once and kept. Later calls only recompute each slot's rectangle,
    ''' which in turn rebuilds its glyph lines.
    ''' </summary>
    Private Sub GetNumberRects(bounds As Rectangle)
      Dim lst As New List(Of Numberrect)
      If _lstNum Is Nothing Then

        _lstNum = New List(Of Numberrect)
        _lstNum.Add(New Left0num())
        _lstNum.Add(New Left1num())
        _lstNum.Add(New Right0num())
        _lstNum.Add(New Right1num())


      End If
      For Each nr In _lstNum
        nr.setrect(bounds)
      Next
    End Sub
    ''' <summary>
    ''' Resize returns early when the new bounds equal this rectangle.
    ''' </summary>
    Private _lastbounds As New Rectangle

    Public Property BorderColor As Color = Color.FromArgb(170, 170, 170)

    ''' <summary>
    ''' Hour-and-minute span set through SetLiveAverageperiod and returned by GetLiveaverage.
    ''' </summary>
    <Serializable>
    Public Class LivePeriod
      Public Property Minutes As Integer
      Public Property Hours As Integer

      Public Sub New()

      End Sub

      Public Sub New(Hours As Integer, Minutes As Integer)
        Me.Minutes = Minutes
        Me.Hours = Hours
      End Sub

      ''' <summary>
      ''' Copies both fields into a new instance, so changes to the copy leave the original
      ''' untouched.
      ''' </summary>
      Public Function Cloneme() As LivePeriod
        Return New LivePeriod(Hours, Minutes)
      End Function
    End Class

    ''' <summary>
    ''' Host-supplied settings. Resize reads the split ratio and font heights, and DrawRight reads
    ''' the title, fonts and subtitle colour.
    ''' </summary>
    Public Interface IParent
      Property DrawSplitCommentPerc As Single
      Property MainTitle As String
      Property MainTitleFont As System.Drawing.Font
      Property SubTextFont As System.Drawing.Font
      Property SubTextColor As Color
    End Interface

    ''' <summary>
    ''' Builds digits 0–9 as GraphicsPath strokes inside Rect. Each GetX returns a list of strokes,
    ''' each stroke being a chain of segments from GetPoints, and Init turns them into paths keyed
    ''' by digit.
    ''' </summary>
    Public Class GpRect

      Public Enum Lines
        TopLeftToRight = 1
        TopLeftToBottom
        BottomLeftToRight
        TopRightoBottom
        TopMiddleToBottom
        LeftMiddleToRight
      End Enum
      ''' <summary>
      ''' Both members equal 0; GetPoints multiplies a width or height by this value to offset the
      ''' start point.
      ''' </summary>
      Public Enum LineStarts
        Half = 0
        Start = 0
      End Enum
      ''' <summary>
      ''' GetPoints multiplies the rectangle's width or height by this value to get a segment's
      ''' length.
      ''' </summary>
      Public Enum LineLength
        Half = 0
        Whole = 1
      End Enum

      Private _rect As Rectangle

      Public Sub New(rect As Rectangle)
        Me.Rect = rect
      End Sub
      ''' <summary>
      ''' One straight segment; GetPaths chains segments into a point list through AddTolist.
      ''' </summary>
      Public Class Lpoints
        Public Property StartPoint As Point
        Public Property EndPoint As Point

        Public Sub New()

        End Sub

        Public Sub New(startPoint As Point, endPoint As Point)
          Me.StartPoint = startPoint
          Me.EndPoint = endPoint
        End Sub
        Public Sub New(startPoint As Point)
          Me.StartPoint = startPoint

        End Sub
        ''' <summary>
        ''' Swaps the ends so a segment can feed a chain from its other end, as Getfive, Getsix and
        ''' Getnine do for their first segment.
        ''' </summary>
        Public Function GetReverse() As Lpoints
          Return New Lpoints(EndPoint, StartPoint)
        End Function
        Public Sub SetHorizontal(len As Integer)

          EndPoint = New Point(StartPoint.X + len, StartPoint.Y)

        End Sub
        Public Sub SetVertical(len As Integer)
          EndPoint = New Point(StartPoint.X, StartPoint.Y + len)

        End Sub
        Public Sub ShiftStartRight(len As Integer)
          StartPoint = New Point(StartPoint.X + len, StartPoint.Y)
        End Sub
        Public Sub ShiftStartdown(len As Integer)
          StartPoint = New Point(StartPoint.X, StartPoint.Y + len)
        End Sub
        ''' <summary>
        ''' Appends to a polyline. An empty list takes both points. If the segment starts where the
        ''' list ends, only EndPoint is added: a list ending at (10,0) plus segment (10,0)→(10,20)
        ''' appends (10,20). Otherwise only StartPoint is added.
        ''' </summary>
        Public Sub AddTolist(pointList As List(Of Point))
          If pointList.Count > 0 Then
            If StartPoint = pointList.Last Then
              pointList.Add(EndPoint)
            Else
              pointList.Add(StartPoint)
            End If
          Else
            pointList.Add(StartPoint)
            pointList.Add(EndPoint)
          End If
        End Sub
      End Class
      Public Property Rect As Rectangle
        Get
          Return _rect
        End Get
        Set(value As Rectangle)
          _rect = value
        End Set
      End Property

      ''' <summary>
      ''' Bakes paths from the current Rect into _dict, so changing Rect later does not rebuild
      ''' them. A second call throws, because Dictionary.Add rejects existing keys.
      ''' </summary>
      Public Sub Init()
        _dict.Add(0, GetPaths(Getzero))
        _dict.Add(1, GetPaths(Getone))
        _dict.Add(2, GetPaths(Gettwo))
        _dict.Add(3, GetPaths(Getthree))
        _dict.Add(4, GetPaths(Getfour))
        _dict.Add(5, GetPaths(Getfive))
        _dict.Add(6, GetPaths(Getsix))
        _dict.Add(7, GetPaths(Getseven))
        _dict.Add(8, GetPaths(Geteight))
        _dict.Add(9, GetPaths(Getnine))

      End Sub
      ''' <summary>
      ''' Draws nothing for values outside 0–9, or before Init has filled the dictionary.
      ''' </summary>
      Public Sub Draw(value As Int16, g As Graphics, pen As Pen)

        If _dict.ContainsKey(value) Then
          For Each gp In _dict(value)
            g.DrawPath(pen, gp)

          Next
        End If


      End Sub
      Private _dict As New Dictionary(Of Int16, List(Of GraphicsPath))
      ''' <summary>
      ''' Starts at the rectangle's top-left corner, shifts the start according to the line kind,
      ''' then sets the end by a horizontal or vertical length. Middle lines first move by half the
      ''' height or width. Unknown kinds return Nothing.
      ''' </summary>
      Public Function GetPoints(rectposition As Lines, linestart As LineStarts, linelength As LineLength) As Lpoints
        Dim ret As New Lpoints()
        ret = New Lpoints(_rect.Location)
        Select Case rectposition
          Case Lines.TopLeftToRight, Lines.TopLeftToBottom
            If rectposition = Lines.TopLeftToRight Then
              ret.ShiftStartRight(_rect.Width * linestart)
              ret.SetHorizontal(_rect.Width * linelength)

            Else
              ret.ShiftStartdown(_rect.Width * linestart)
              ret.SetVertical(_rect.Height * linelength)

            End If

          Case Lines.BottomLeftToRight
            ret.ShiftStartdown(_rect.Height * linestart)
            ret.SetHorizontal(_rect.Width * linelength)

          Case Lines.TopRightoBottom
            ret.ShiftStartRight(_rect.Width * linestart)
            ret.SetVertical(_rect.Height * linelength)

          Case Lines.LeftMiddleToRight
            ret.ShiftStartdown(CInt(_rect.Height * 0.5))
            ret.ShiftStartRight(_rect.Width * linestart)
            ret.SetHorizontal(_rect.Width * linelength)
          Case Lines.TopMiddleToBottom
            ret.ShiftStartRight(CInt(_rect.Width * 0.5))
            ret.ShiftStartdown(_rect.Height * linestart)
            ret.SetVertical(_rect.Height * linelength)

          Case Else
            Return Nothing

        End Select

        Return ret
      End Function
      ''' <summary>
      ''' A single stroke running down from the top-left corner.
      ''' </summary>
      Public Function Getone() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        Dim lnpoints = GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Whole)
        line.Add(lnpoints)
        ret.Add(line)

        Return ret
      End Function

      ''' <summary>
      ''' All five segments form one chain, so the digit is drawn as a single polyline.
      ''' </summary>
      Public Function Gettwo() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function

      ''' <summary>
      ''' Two strokes: the first chains the top, right-side and middle segments, the second the
      ''' right-side and bottom segments.
      ''' </summary>
      Public Function Getthree() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        line = New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function
      ''' <summary>
      ''' Two strokes: the left segment with the middle bar, then the separate centre vertical.
      ''' </summary>
      Public Function Getfour() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        line = New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopMiddleToBottom, LineStarts.Half, LineLength.Whole))

        ret.Add(line)


        Return ret
      End Function

      ''' <summary>
      ''' The reversed top segment ends at the top-left corner, so the left segment that follows
      ''' continues the same chain.
      ''' </summary>
      Public Function Getfive() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole).GetReverse())

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Half))

        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function

      Public Function Getsix() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole).GetReverse())

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))

        ret.Add(line)


        Return ret
      End Function
      ''' <summary>
      ''' Top bar and right side joined as one stroke.
      ''' </summary>
      Public Function Getseven() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)


        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function

      ''' <summary>
      ''' The outer four sides form one stroke and the middle bar a second, since the bar does not
      ''' continue the outline chain.
      ''' </summary>
      Public Function Geteight() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)


        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Whole))
        ret.Add(line)
        line = New List(Of Lpoints)
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function

      Public Function Getnine() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Whole).GetReverse())
        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))
        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Half))
        line.Add(GetPoints(Lines.LeftMiddleToRight, LineStarts.Half, LineLength.Whole))
        ret.Add(line)


        Return ret
      End Function
      ''' <summary>
      ''' Each inner list becomes one GraphicsPath built with AddLines, so its segments are drawn as
      ''' one connected polyline. Separate inner lists give unconnected paths.
      ''' </summary>
      Private Function GetPaths(lstList As List(Of List(Of Lpoints))) As List(Of GraphicsPath)
        Dim ret As New List(Of GraphicsPath)
        For Each l In lstList
          Dim pl As New List(Of Point)
          For Each lp In l
            lp.AddTolist(pl)

          Next
          Dim gp As New GraphicsPath
          gp.AddLines(pl.ToArray)
          ret.Add(gp)

        Next


        Return ret
      End Function

      Public Function Getzero() As List(Of List(Of Lpoints))
        Dim ret As New List(Of List(Of Lpoints))
        Dim line As New List(Of Lpoints)

        line.Add(GetPoints(Lines.TopLeftToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopRightoBottom, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.BottomLeftToRight, LineStarts.Half, LineLength.Whole))

        line.Add(GetPoints(Lines.TopLeftToBottom, LineStarts.Half, LineLength.Whole))

        ret.Add(line)
        Return ret
      End Function
    End Class
    ''' <summary>
    ''' One digit slot in the digit area. Subclasses choose the slot's left edge, while width and
    ''' height are shared so the four slots line up. It holds one glyph per digit, indexed by value.
    ''' </summary>
    Public MustInherit Class Numberrect
      Private lst As New List(Of Number)
      Private _rect As Rectangle
      ''' <summary>
      ''' Horizontal gap before each slot and after the last; getwidth reserves five of them.
      ''' </summary>
      Protected brdr As Integer = 8
      ''' <summary>
      ''' Top and bottom inset; getheight subtracts it twice.
      ''' </summary>
      Protected vborder As Integer = 3

      ''' <summary>
      ''' Extra gap reserved between the second and third slots for the colon.
      ''' </summary>
      Protected colonwidth = 6
      Protected MustOverride Function getleft(rect As Rectangle) As Integer

      ''' <summary>
      ''' Slot rectangle inside the digit area: its left edge comes from the subclass, and its top
      ''' is inset by vborder.
      ''' </summary>
      Protected Function GetfromParent(rect As Rectangle) As Rectangle


        Return New Rectangle(getleft(rect), rect.Y + vborder, getwidth(rect), getheight(rect))

      End Function

      Public Sub New()
        lst.Add(New Zero())
        lst.Add(New one())
        lst.Add(New two())
        lst.Add(New three())
        lst.Add(New four())
        lst.Add(New five())
        lst.Add(New six())
        lst.Add(New seven())
        lst.Add(New eight())
        lst.Add(New nine())

      End Sub

      ''' <summary>
      ''' Recomputes the slot rectangle and passes it to every glyph, each of which clears and
      ''' rebuilds its lines.
      ''' </summary>
      Friend Overridable Sub setrect(rect As Rectangle)
        _rect = GetfromParent(rect)
        For Each nm In lst
          nm.setRect(_rect)
        Next


      End Sub
      Protected Overridable Sub AddLines()

      End Sub

      ''' <summary>
      ''' Four equal slot widths after five brdr gaps and the colon gap. Width 160 gives CInt((160 −
      ''' 6 − 40) / 4) = CInt(28.5) = 28, because CInt rounds halves to even.
      ''' </summary>
      Protected Function getwidth(rect As Rectangle) As Integer
        Return CInt((rect.Width - colonwidth - (brdr * 5)) / 4)
      End Function
      Protected Function getheight(rect As Rectangle) As Integer
        Return rect.Height - vborder * 2

      End Function

      ''' <summary>
      ''' Only the upper bound is checked; callers pass single digits 0–9 as produced by GetSval.
      ''' </summary>
      Public Sub Draw(value As Int16, g As Graphics, pen As Pen)
        If value <= lst.Count - 1 Then
          lst(value).Draw(g, pen)

        End If
      End Sub
    End Class
    ''' <summary>
    ''' First slot, brdr in from the left edge; with X 0 and width 160 it spans 8–36.
    ''' </summary>
    Private Class Left0num
      Inherits Numberrect

      Protected Overrides Function getleft(rect As Rectangle) As Integer
        Return rect.X + brdr

      End Function

    End Class
    ''' <summary>
    ''' Second slot, after one slot width and two gaps: 28 + 16 = 44, spanning 44–72.
    ''' </summary>
    Private Class Left1num
      Inherits Numberrect

      Protected Overrides Function getleft(rect As Rectangle) As Integer
        Return rect.X + getwidth(rect) + brdr * 2
      End Function
    End Class

    ''' <summary>
    ''' Third slot, which also skips the colon gap: 56 + 24 + 6 = 86, spanning 86–114. This leaves
    ''' 14 pixels between 72 and 86 for the colon.
    ''' </summary>
    Private Class Right0num
      Inherits Numberrect

      Protected Overrides Function getleft(rect As Rectangle) As Integer
        Return rect.X + getwidth(rect) * 2 + brdr * 3 + colonwidth
      End Function

    End Class
    ''' <summary>
    ''' Fourth slot: 84 + 32 + 6 = 122, spanning 122–150 within the width of 160.
    ''' </summary>
    Private Class Right1num
      Inherits Numberrect

      Protected Overrides Function getleft(rect As Rectangle) As Integer
        Return rect.X + getwidth(rect) * 3 + brdr * 4 + colonwidth
      End Function

    End Class

    ''' <summary>
    ''' One digit glyph, stored as a list of straight lines in its slot rectangle. Subclasses call
    ''' the base setRect first, which clears the list, and then add their own lines.
    ''' </summary>
    Private MustInherit Class Number

      Protected rect As Rectangle

      Protected Lines As New List(Of xline)

      Public Overridable Sub setRect(rect As Rectangle)
        Me.rect = rect
        Lines.Clear()
      End Sub

      Public Overridable Sub Draw(g As Graphics, pen As Pen)
        For Each ln In Lines

          g.DrawLine(pen, ln.From, ln.[to])

        Next
      End Sub

      ''' <summary>
      ''' Positions are in half-units of the rectangle. startx and starty of 0, 1 and 2 mean
      ''' left/top, centre and right/bottom. len counts halves of the width for horizontal lines or
      ''' of the height for vertical ones. Rect X 8, Y 3, W 28, H 94 with startx 2 and starty 1
      ''' gives start (36, 50), and a horizontal len of 2 gives 28. The line is stored in Lines and
      ''' also returned.
      ''' </summary>
      Protected Function addline(startx As Int16, starty As Single, orient As xline.HV, len As Int16) As xline
        startx = CShort(rect.X + Math.Ceiling((rect.Width / 2 * startx)))
        starty = CSng(rect.Y + Math.Ceiling((rect.Height / 2 * starty)))

        If orient = xline.HV.Horizontal Then
          len = CShort(rect.Width * len / 2)
        Else
          len = CShort(rect.Height * len / 2)
        End If
        Dim ret = New xline(startx, CInt(starty), CInt(len), orient)
        Lines.Add(ret)
        Return ret
      End Function
      Protected Overridable Sub addlines()

      End Sub
    End Class
    ''' <summary>
    ''' Four full-length sides: top, left, bottom at y 2 and right at x 2.
    ''' </summary>
    Private Class Zero
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I).Lengthen(0, 1)

        addline(0I, 0.0F, xline.HV.Vertical, 2I).Lengthen(0, 1)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I).Lengthen(0, 1)
        addline(2I, 0.0F, xline.HV.Vertical, 2I).Lengthen(0, 1)
      End Sub
    End Class
    ''' <summary>
    ''' A single full-height vertical line at the horizontal centre.
    ''' </summary>
    Private Class one
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(1I, 0.0F, xline.HV.Vertical, 2I).Lengthen(1, 2)

      End Sub
    End Class
    ''' <summary>
    ''' Top bar, right upper half, middle bar, left lower half from the middle down, and bottom bar.
    ''' </summary>
    Private Class two
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(2I, 0.0F, xline.HV.Vertical, 1I)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(0I, 1.0F, xline.HV.Vertical, 1I)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I)

      End Sub
    End Class
    ''' <summary>
    ''' Top bar, full right side, middle bar and bottom bar.
    ''' </summary>
    Private Class three
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(2I, 0.0F, xline.HV.Vertical, 2I)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I)
      End Sub
    End Class
    ''' <summary>
    ''' Left upper half, middle bar and full right side.
    ''' </summary>
    Private Class four
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Vertical, 1I).Lengthen(1, 0)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(2I, 0.0F, xline.HV.Vertical, 2I).Lengthen(1, 2)

      End Sub
    End Class
    ''' <summary>
    ''' Top bar, left upper half, middle bar, right lower half and bottom bar.
    ''' </summary>
    Private Class five
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(0I, 0.0F, xline.HV.Vertical, 1I)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(2I, 1.0F, xline.HV.Vertical, 1I)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I)
      End Sub
    End Class
    ''' <summary>
    ''' Full left side, middle bar, right lower half and bottom bar, with no top bar.
    ''' </summary>
    Private Class six
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Vertical, 2I)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(2I, 1.0F, xline.HV.Vertical, 1I)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I)
      End Sub
    End Class
    ''' <summary>
    ''' Top bar and full right side.
    ''' </summary>
    Private Class seven
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(2I, 0.0F, xline.HV.Vertical, 2I).Lengthen(1, 2)

      End Sub
    End Class
    ''' <summary>
    ''' All four sides plus the middle bar.
    ''' </summary>
    Private Class eight
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(0I, 0.0F, xline.HV.Vertical, 2I)
        addline(2I, 0.0F, xline.HV.Vertical, 2I)
        addline(0I, 1.0F, xline.HV.Horizontal, 2I)
        addline(0I, 2.0F, xline.HV.Horizontal, 2I)
      End Sub
    End Class
    ''' <summary>
    ''' Top bar, left upper half, full right side and middle bar.
    ''' </summary>
    Private Class nine
      Inherits Number


      Public Overrides Sub setRect(rect As Rectangle)
        MyBase.setRect(rect)
        addline(0I, 0.0F, xline.HV.Horizontal, 2I)
        addline(0I, 0.0F, xline.HV.Vertical, 1I)
        addline(2I, 0.0F, xline.HV.Vertical, 2I).Lengthen(1, 2)

        addline(0I, 1.0F, xline.HV.Horizontal, 2I)

      End Sub
    End Class

#End Region

#Region "now update Sends this" 'not sure if we want to do maths or simply get from calls table

    ''' <summary>
    ''' Asks the shared getter for averages matching the filter and passes _average. In TESTMODE the
    ''' call is skipped, so the panel keeps its current value.
    ''' </summary>
    Public Sub GetAverageTimes(filter As NMLogic.Client.CurrentMessageGetter3.IFilter)
      If Not TESTMODE Then
        AveragecallTimeGetter.Inst.GetAverageTimes(filter, _average)
      End If
    End Sub

    ''' <summary>
    ''' Returns a copy of the shared period, so a caller's edits reach the shared getter only
    ''' through SetLiveAverageperiod.
    ''' </summary>
    Public Function GetLiveaverage() As LivePeriod
      Return AveragecallTimeGetter.Inst.AveragePeriod.Cloneme
    End Function
#End Region

#Region "set controls"


    'sets av in server after form updates it
    Public Sub SetLiveAverageperiod(Hour As Integer, minute As Integer)
      ' Replaces the shared period with a new instance built from the arguments; hour and minute
      ' are not range-checked.
      Dim lp As New LivePeriod(Hour, minute)
      AveragecallTimeGetter.Inst.AveragePeriod = lp
    End Sub
#End Region

#Region "displayline subline"
    ''' <summary>
    ''' Subtitle text built from the getter's Ats span. For example, 2 h 5 min gives "Last 2 hours 5
    ''' minutes" and 45 min gives "Last 45 minutes". Only the Hours and Minutes components are read,
    ''' so whole days and seconds are not shown.
    ''' </summary>
    Public ReadOnly Property DisplayPeriod As String
      Get
        Dim ts As TimeSpan = AveragecallTimeGetter.Inst.Ats
        Dim ret As String = "Last "
        Dim h = ts.Hours
        Dim m = ts.Minutes
        If h > 0 Then
          ret &= h & " hour"
          If h > 1 Then ret &= "s"
          ret &= " " & m & " minutes"
        Else
          ret &= m & " minutes"
        End If
        Return ret
      End Get
    End Property
#End Region
#Region "retrieve value from server" 'not sure we need this here
    ''' <summary>
    ''' Hands reloading of the stored values to the shared getter.
    ''' </summary>
    Public Sub Deserialise()
      AveragecallTimeGetter.Inst.Deserialise()

    End Sub

#End Region
  End Class
End Namespace
