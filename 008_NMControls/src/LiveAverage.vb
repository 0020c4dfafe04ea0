' Draws a WinForms control that shows an average message handling time as two minute digits, a
' colon and two second digits, each digit built from straight line segments rather than from text.
' GetAverageTimes queries messages received within the averaging window for the given zones and
' stores their mean duration. Painting then splits that value into four characters and hands each
' to one of four Numberrect slots, which each lay out their own rectangle from the client area and
' hold ten digit shapes indexed by value. The slots are created on the first Resize, so DrawCenter
' depends on a resize having happened before any paint. The averaging window is saved to and
' restored from LiveAverage.dat through BinarySerialiser.
Imports DAL.OBJ.MessageData
Imports CR.Serialisation
Imports ControlPos
Imports GPI.Dates
Imports DAL.OBJ

''' <summary>
''' Display the average time taken by the messages over the average period
''' </summary>
Partial Public Class LiveAverage
    Inherits System.Windows.Forms.Control
    ''' <summary>
    ''' Average shown on screen; it starts at 57 seconds, which stays displayed in TESTMODE because
    ''' GetAverageTimes returns early there.
    ''' </summary>
    Private _average As New System.TimeSpan(0, 0, 57)
    Private leftrec As Rectangle
    ''' <summary>
    ''' Right half of the client area; its X is the horizontal centre, where the colon is drawn.
    ''' </summary>
    Private rightRect As Rectangle
    Private cpleft As New Point(0, 0)
    Private cpRight As New Point(0, 0)
    ''' <summary>
    ''' When True, every paint also renders the control to LiveAverage.bmp in the current directory,
    ''' and GetAverageTimes leaves the average untouched.
    ''' </summary>
    Public TESTMODE As Boolean = False
    Private _BackColorStart As System.Drawing.Color = Color.FromArgb(253, 253, 253)
    Private _BackColorEnd As System.Drawing.Color = Color.FromArgb(243, 243, 243)
    ''' <summary>
    ''' Four digit slots in display order: minute tens, minute units, second tens, second units.
    ''' They are built on the first Resize.
    ''' </summary>
    Private _lstNum As List(Of Numberrect)
    Private _BorderColor As Color = Color.FromArgb(170, 170, 170)
    ''' <summary>
    ''' Averaging window, default 30 minutes; only its Hours and Minutes survive a round trip
    ''' through AveragePeriod.
    ''' </summary>
    Private _Ats As New TimeSpan(0, 30, 0)
    Private FILENAME As String = "LiveAverage.dat"
    Private _ser As New BinarySerialiser("LiveAverage.dat")

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Paints the gradient background, then the digits and colon. In TESTMODE the same drawing is
    ''' repeated onto an off-screen bitmap of the client size and saved to file.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Drawbackground(e.Graphics)
        DrawCenter(e.Graphics)
        If TESTMODE = True Then
            Dim bm As New Bitmap(Me.ClientRectangle.Width, Me.ClientRectangle.Height)
            Dim t As Graphics = System.Drawing.Graphics.FromImage(bm)
            Drawbackground(t)
            DrawCenter(t)
            bm.Save("LiveAverage.bmp")
            t.Dispose()
            bm.Dispose()
        End If

    End Sub
    Private Sub Drawbackground(ByVal g As Graphics)
        Dim rect As Rectangle = ClientRectangle
        ' Skips drawing when the control has no height, which would leave the gradient's two end
        ' points identical.
        If rect.Height <= 0 Then Exit Sub
        ' The gradient runs vertically from the top edge (BackColorStart) to the bottom edge
        ' (BackColorEnd).
        Dim lg As New System.Drawing.Drawing2D.LinearGradientBrush( _
                    New Point(0, 0),
                    New Point(0, rect.Height),
                _BackColorStart, _BackColorEnd)
        g.FillRectangle(lg, rect)
        lg.Dispose()
    End Sub

    ''' <summary>
    ''' Setting this does not invalidate; the new colour shows on the next repaint.
    ''' </summary>
    Public Property BackColorStart() As Color
        Get
            Return _BackColorStart
        End Get
        Set(ByVal value As Color)
            _BackColorStart = value
        End Set
    End Property

    Public Property BackColorEnd() As Color
        Get
            Return _BackColorEnd
        End Get
        Set(ByVal value As Color)
            _BackColorEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Two-digit text for a time component: 7 gives "07", 42 gives "42", and zero or negative gives
    ''' "00". The result never contains a minus sign, so each character converts to a digit 0–9.
    ''' </summary>
    Private Function GetSval(ByVal intval As Integer) As String
        If intval > 0 Then
            Return Format(intval, "00")
        Else
            Return "00"
        End If
    End Function
    Private Sub DrawCenter(ByVal g As Graphics)
        'draw the border then draw each number
        Dim v As Integer = Me.Font.GetHeight(g) / 2
        ' Only the Minutes and Seconds components are shown, so an average of 1:05:30 appears as
        ' 05:30.
        Dim s As String = GetSval(_average.Minutes)

        Dim pen As New Pen(Me.ForeColor)
        pen.Width = 3
        ' Each character is converted back to a number and used as the index of the digit shape
        ' within its slot.
        Dim vs As String = s(0)
        _lstNum(0).Draw(CShort(vs), g, pen)
        vs = s(1)
        _lstNum(1).Draw(CShort(vs), g, pen)
        s = GetSval(_average.Seconds)
        vs = s(0)
        _lstNum(2).Draw(CShort(vs), g, pen)
        vs = s(1)
        _lstNum(3).Draw(CShort(vs), g, pen)
        Dim sf As New System.Drawing.StringFormat
        sf.Alignment = StringAlignment.Center
        Dim sb As Brush = New SolidBrush(Me.ForeColor)
        ' The colon sits at the control's horizontal centre. With a width of 206, rightRect.X is
        ' 103, which falls in the 14-pixel gap between the second digit (ending at 96) and the
        ' third (starting at 110).
        g.DrawString(":", Me.Font, sb, New Point(Me.rightRect.X + 1, cpRight.Y - v - 3), sf)
        sb.Dispose()
        pen.Dispose()
        sf.Dispose()
    End Sub

    Private Sub LiveAverage_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        Invalidate()
    End Sub

    Private Sub LiveAverage_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        Invalidate()
    End Sub

    Private Sub LiveAverage_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ForeColorChanged
        Invalidate()
    End Sub

    ''' <summary>
    ''' Recomputes the halves, their centre points and every digit slot, then draws at once through
    ''' a window Graphics instead of waiting for a paint. Widths are divided as floating values and
    ''' rounded to Integer, so a width of 101 gives two halves 50 wide, starting at 0 and 50.
    ''' </summary>
    Private Sub LiveAverage_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim cl As Rectangle = ClientRectangle
        leftrec = New Rectangle(0, 0, cl.Width / 2, cl.Height)
        rightRect = New Rectangle(cl.Width / 2, 0, cl.Width / 2, cl.Height)

        cpleft = ControlPos.Rects.CentrePoint(leftrec)
        cpRight = ControlPos.Rects.CentrePoint(rightRect)
        GetNumberRects()
        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
        g.Clear(Color.AntiqueWhite)
        Drawbackground(g)
        DrawCenter(g)
        g.Dispose()

    End Sub
    ''' <summary>
    ''' Creates the four slots only once, then passes each the full client rectangle. Each slot
    ''' derives its own sub-rectangle from it, and every digit shape inside rebuilds its segments.
    ''' </summary>
    Private Sub GetNumberRects()
        Dim lst As New List(Of Numberrect)
        If _lstNum Is Nothing Then
            _lstNum = New List(Of Numberrect)()
            _lstNum.Add(New Left0num())
            _lstNum.Add(New Left1num())
            _lstNum.Add(New Right0num())
            _lstNum.Add(New Right1num())
        End If


        For Each nrect As Numberrect In _lstNum
            nrect.setrect(ClientRectangle)
        Next
    End Sub
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' find out what the average is over the average period
    ''' </summary>
    Public Sub GetAverageTimes(ByVal lstzoneid As List(Of Integer))

        ' Returns early in TESTMODE so the preset average stays on screen.
        If TESTMODE = True Then Exit Sub
        Dim lst As List(Of MessageData) = MessageData.DB.GetCurrentMessages(Now - _Ats, lstzoneid)

        ' Averages (finish minus received) over every message returned. A message whose
        ' TimeFinalised equals Standard.EMPTYDATE is still open and is measured up to Now. For
        ' example, durations of 30, 60 and 90 seconds sum to 180 seconds of ticks, giving 60
        ' seconds, displayed as 01:00.
        If lst.Count > 0 Then
            Dim tcount As Long
            For Each md As MessageData In lst
                Dim tsp As TimeSpan
                Dim df As DateTime
                If md.TimeFinalised = Standard.EMPTYDATE Then
                    df = Now
                Else : df = md.TimeFinalised
                End If
                tsp = df - md.Time_Received
                tcount += tsp.Ticks
            Next
            Dim tavg As Long
            ' Ticks are divided as floating values and rounded back to Long.
            tavg = CLng(tcount / lst.Count)
            ' The control is not invalidated here; the new average appears at the next paint or
            ' resize.
            _average = New TimeSpan(tavg)
        Else
            ' No messages in the window gives a zero average, displayed as 00:00.
            Dim lng As Long = 0
            _average = New TimeSpan(lng)
        End If

    End Sub

    ''' <summary>
    ''' Setting the period rebuilds the window from hours and minutes, with seconds set to zero, and
    ''' saves it straight away.
    ''' </summary>
    Public Property AveragePeriod() As LivePeriod
        Get
            Return New LivePeriod(_Ats.Hours, _Ats.Minutes)
        End Get
        Set(ByVal value As LivePeriod)
            _Ats = New TimeSpan(value.Hours, value.Minutes, 0)
            Serialise()
        End Set
    End Property
    ''' <summary>
    ''' Builds text such as "Last 30 minutes" when hours are zero, "Last 1 hour 15 minutes", or
    ''' "Last 2 hours 0 minutes"; minutes are always printed once hours are present.
    ''' </summary>
    Public ReadOnly Property DisplayPeriod() As String
        Get
            Dim ss As String = "Last "
            Dim hrs As Integer = _Ats.Hours
            Dim mins As Integer = _Ats.Minutes
            If hrs > 0 Then
                ss &= CStr(hrs) & " hour"
                If hrs > 1 Then
                    ss &= "s"
                End If
                ss &= " " & CStr(mins) & " minutes"
            Else
                ss &= CStr(mins) & " minutes"

            End If
            Return ss
        End Get
    End Property

    ''' <summary>
    ''' Restores the saved period when the file yields one, and assigning through AveragePeriod also
    ''' writes it back. Nothing changes when the deserialiser returns Nothing.
    ''' </summary>
    Public Sub Deserialise()
        Dim per As LivePeriod = _ser.DeSerialise(Of LivePeriod)()
        If per Is Nothing = False Then
            Me.AveragePeriod = per
        End If
    End Sub
    Private Sub Serialise()
        _ser.Serialise(Me.AveragePeriod)
    End Sub
    ''' <summary>
    ''' The four slot classes differ only in their left edge. With brdr 8, colonwidth 6 and a client
    ''' width of 206, each digit is 40 wide and the slots start at 8, 56, 110 and 158, leaving 8
    ''' pixels on the right.
    ''' </summary>
    Private Class Left0num
        Inherits Numberrect
        Protected Overrides Function getleft(ByVal rect As System.Drawing.Rectangle) As Integer
            Return rect.X + brdr
        End Function

    End Class
    Private Class Left1num
        Inherits Numberrect

        Protected Overrides Function getleft(ByVal rect As System.Drawing.Rectangle) As Integer
            Return rect.X + getwidth(rect) + (brdr * 2)
        End Function
    End Class
    Private Class Right0num
        Inherits Numberrect

        Protected Overrides Function getleft(ByVal rect As System.Drawing.Rectangle) As Integer
            ' The colon width is added for both right-hand slots, leaving room for the colon
            ' between the pairs.
            Return rect.X + (getwidth(rect) * 2) + (brdr * 3) + Me.colonwidth
        End Function

    End Class
    Private Class Right1num
        Inherits Numberrect

        Protected Overrides Function getleft(ByVal rect As System.Drawing.Rectangle) As Integer
            Return rect.X + (getwidth(rect) * 3) + (brdr * 4) + Me.colonwidth

        End Function
    End Class
    ''' <summary>
    ''' Base for a digit shape: it holds the line segments computed for the current rectangle and
    ''' draws them all with one pen.
    ''' </summary>
    Private MustInherit Class Number
        Protected rect As Rectangle
        Protected Lines As New List(Of xline)

        ''' <summary>
        ''' Overrides must call this first; it stores the rectangle and clears Lines, otherwise
        ''' segments would pile up on every resize.
        ''' </summary>
        Public Overridable Sub setRect(ByVal rect As Rectangle)

            Me.rect = rect
            Lines.Clear()

        End Sub

        Public Overridable Sub Draw(ByVal g As Graphics, ByVal pen As Pen)
            For Each l As xline In Lines
                g.DrawLine(pen, l.From, l.to)
            Next
        End Sub

        ''' <summary>
        ''' The point and the len are relative to the parent rect where 0,0 is top left and
        ''' 2,2 is the length of 1 full length of the rect
        ''' </summary>
        Protected Function addline(ByVal startx As Short, ByVal starty As Single, ByVal orient As ControlPos.xline.HV, ByVal len As Short) As xline
            ' Grid units are half the rectangle. With a rect at X 8, Y 3, 40 wide and 34 high,
            ' addline(2, 0, Vertical, 1) starts at (48, 3) with a length of 17. startx and len are
            ' Short, so the pixel values assigned to them must fit that type.
            startx = rect.X + ((rect.Width / 2) * startx)
            starty = rect.Y + ((rect.Height / 2) * starty)
            If orient = xline.HV.Horizontal Then
                len = rect.Width * len / 2
            Else : len = rect.Height * len / 2
            End If
            Dim line As New xline(startx, starty, len, orient)
            Lines.Add(line)
            Return line
        End Function

        Protected Overridable Sub addlines()

        End Sub
    End Class

    Private Class Zero
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2).Lengthen(0, 1)
            addline(0, 0, xline.HV.Vertical, 2).Lengthen(0, 1)
            addline(0, 2, xline.HV.Horizontal, 2).Lengthen(0, 1)
            addline(2, 0, xline.HV.Vertical, 2).Lengthen(0, 1)

        End Sub

    End Class
    Private Class one
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(1, 0, xline.HV.Vertical, 2).Lengthen(1, 2)

        End Sub

    End Class
    ''' <summary>
    ''' Segments: top, upper right half, middle, lower left half, bottom.
    ''' </summary>
    Private Class two
        Inherits Number

        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(2, 0, xline.HV.Vertical, 1)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(0, 1, xline.HV.Vertical, 1)
            addline(0, 2, xline.HV.Horizontal, 2)
        End Sub

    End Class
    Private Class three
        Inherits Number

        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(2, 0, xline.HV.Vertical, 2)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(0, 2, xline.HV.Horizontal, 2)
        End Sub
    End Class
    Private Class four
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Vertical, 1).Lengthen(1, 0)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(2, 0, xline.HV.Vertical, 2).Lengthen(1, 2)

        End Sub
    End Class
    ''' <summary>
    ''' Mirror of two: top, upper left half, middle, lower right half, bottom.
    ''' </summary>
    Private Class five
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(0, 0, xline.HV.Vertical, 1)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(2, 1, xline.HV.Vertical, 1)
            addline(0, 2, xline.HV.Horizontal, 2)
        End Sub
    End Class

    ''' <summary>
    ''' No top bar: full left side, middle, lower right half and bottom.
    ''' </summary>
    Private Class six
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Vertical, 2)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(2, 1, xline.HV.Vertical, 1)
            addline(0, 2, xline.HV.Horizontal, 2)
        End Sub
    End Class
    Private Class seven
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(2, 0, xline.HV.Vertical, 2).Lengthen(1, 2)
        End Sub
    End Class
    Private Class eight
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(0, 0, xline.HV.Vertical, 2)
            addline(2, 0, xline.HV.Vertical, 2)
            addline(0, 1, xline.HV.Horizontal, 2)
            addline(0, 2, xline.HV.Horizontal, 2)
        End Sub
    End Class
    Private Class nine
        Inherits Number
        Public Overrides Sub setRect(ByVal rect As System.Drawing.Rectangle)
            MyBase.setRect(rect)
            addline(0, 0, xline.HV.Horizontal, 2)
            addline(0, 0, xline.HV.Vertical, 1)
            addline(2, 0, xline.HV.Vertical, 2).Lengthen(1, 2)
            addline(0, 1, xline.HV.Horizontal, 2)

        End Sub
    End Class
    ''' <summary>
    ''' One digit position. It owns all ten shapes, indexed so that lst(n) draws digit n, and
    ''' resizes them together; subclasses only decide where the position starts horizontally.
    ''' </summary>
    Public MustInherit Class Numberrect
        Private lst As New List(Of Number)
        Private _rect As Rectangle
        Protected brdr As Integer = 8
        Protected vborder As Integer = 3
        Protected colonwidth = 6
        Protected MustOverride Function getleft(ByVal rect As Rectangle) As Integer
        Protected Function GetfromParent(ByVal rect As Rectangle) As Rectangle
            ' Digit rectangle inside the client area: inset by vborder at top and bottom, with its
            ' left edge supplied by the subclass.
            Return New Rectangle(getleft(rect), rect.Y + vborder, getwidth(rect), getheight(rect))
        End Function

        Public Sub New()
            lst.Add(New Zero)
            lst.Add(New one)
            lst.Add(New two)
            lst.Add(New three)
            lst.Add(New four)
            lst.Add(New five)
            lst.Add(New six)
            lst.Add(New seven)
            lst.Add(New eight)
            lst.Add(New nine)

        End Sub
        Friend Overridable Sub setrect(ByVal rect As Rectangle)
            _rect = GetfromParent(rect)
            For Each num As Number In lst
                num.setRect(_rect)
            Next

        End Sub
        Protected Overridable Sub AddLines()

        End Sub
        Protected Function getwidth(ByVal rect As Rectangle) As Integer
            ' Width left after five borders and the colon, shared by four digits: (206 - 6 - 40) /
            ' 4 = 40.
            Return (rect.Width - Me.colonwidth - (Me.brdr * 5)) / 4
        End Function
        Protected Function getheight(ByVal rect As Rectangle) As Integer
            Return rect.Height - (vborder * 2)
        End Function

        Public Sub Draw(ByVal value As Short, ByVal g As Graphics, ByVal pen As Pen)
            ' Values beyond the ten shapes are not drawn; DrawCenter only passes 0–9.
            If value <= lst.Count - 1 Then
                lst(value).Draw(g, pen)
            End If
        End Sub

    End Class

    Private Class Childrect
        Implements ControlPos.SplitRect.IRect

        Public Property rect As Rectangle Implements ControlPos.SplitRect.IRect.rect
    End Class
    ''' <summary>
    ''' Hours and minutes of the averaging window; this is the object written to LiveAverage.dat.
    ''' </summary>
    <Serializable()> _
    Public Class LivePeriod
        Public Property Minutes As Integer
        Public Property Hours As Integer
        Public Sub New()
        End Sub
        Public Sub New(ByVal Hours As Integer, ByVal Minutes As Integer)
            Me.Minutes = Minutes
            Me.Hours = Hours
        End Sub
        ''' <summary>
        ''' Returns a separate instance with the same hours and minutes.
        ''' </summary>
        Public Function Cloneme() As LivePeriod
            Return New LivePeriod(Me.Hours, Me.Minutes)
        End Function
    End Class
End Class
