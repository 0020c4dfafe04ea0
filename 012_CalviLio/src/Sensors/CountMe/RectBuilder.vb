' Lays out a list of items as a grid of equal-sized cells inside a rectangle. A fixed table picks
' the number of columns and rows from the item count. Getsize shares out the space left after the
' margins and gaps, and GetLocation turns each item's running index into a cell position, filling
' rows left to right. BuildSetLocationSizes creates one layout object per item and calls
' overridable hooks before and after placing it. SetLocationSizes places objects that were already
' built again.
Imports GPI
Imports ControlPos.Rects

Namespace Sensors.CountMe
Public Class RectBuilder(Of t As {ILocationSize, New}, c As {IPK})
    Class heightWid
        Public heightCount As Integer
        Public WidthCount As Integer

        Public Sub New(w As Integer, h As Integer)
            WidthCount = w
            heightCount = h
        End Sub
        ''' <summary>
        ''' Maps a zero-based position to its cell, filling each row left to right; for example,
        ''' index 7 with WidthCount 4 gives row 1, column 3.
        ''' </summary>
        Public Function GetHwIndex(index As Integer) As hwindex
            Dim vertIndx = CInt(Math.Floor(index / WidthCount))
            Dim horizIndex = index Mod WidthCount

            Return New hwindex With {
                .horizIndex = horizIndex,
                .Vertindex = vertIndx
            }

        End Function
    End Class
    Class hwindex
        Public horizIndex As Integer
        Public Vertindex As Integer
        Public Sub New()

        End Sub
        ''' <summary>
        ''' level index within set.
        ''' </summary>
        ''' <param name="w">Zone index among all zones</param>
        ''' <param name="h">Levelindex</param>
        Public Sub New(w As Integer, h As Integer)
            Vertindex = w
            horizIndex = h

        End Sub
    End Class

    ''' <summary>
    ''' Entry n-1 holds the grid for n items, with width given first, so 3 items use a 2-by-2 grid
    ''' and 7 items a 4-by-2 grid; the trailing comments give each grid's cell count.
    ''' </summary>
    Private _lsthw As New List(Of heightWid)
    Public Sub New()


        _lsthw.Add(New heightWid(1, 1)) '1
        _lsthw.Add(New heightWid(2, 1)) '2

        _lsthw.Add(New heightWid(2, 2)) '4
        _lsthw.Add(New heightWid(2, 2)) '4

        _lsthw.Add(New heightWid(3, 2)) '6
        _lsthw.Add(New heightWid(3, 2)) '6           


        _lsthw.Add(New heightWid(4, 2)) '8
        _lsthw.Add(New heightWid(4, 2)) '8

        _lsthw.Add(New heightWid(5, 2)) '10
        _lsthw.Add(New heightWid(5, 2)) '10


    End Sub

    Private Function Getsize(hw As heightWid, rect As Rectangle, count As Integer) As Size
        ' Each side gets a sideTopborder margin, and one gap sits between each pair of rows or
        ' columns; an 800x600 rect with a 3x2 grid gives 700 by 530, so cells are 233x265 after
        ' rounding.
        Dim orthoheight = rect.Height - sideTopborder * 2 - midhBorder * (hw.heightCount - 1)
        Dim orthoWidth = rect.Width - (hw.WidthCount - 1) * midvborder - sideTopborder * 2
        Return New Size(orthoWidth / hw.WidthCount, orthoheight / hw.heightCount)
    End Function
    Private Function GetLocation(hw As heightWid, rect As Rectangle, index As Integer, count As Integer, sz As Size) As Point

        Dim vwidt = hw.GetHwIndex(index)
        ' A cell's origin is the margin plus one cell-and-gap step for each column or row before
        ' it, offset by the rect's corner; index 4 in that 3x2 grid lands at (283,315) from the
        ' top-left.
        Dim Xcord = sideTopborder + (midvborder + sz.Width) * vwidt.horizIndex + rect.Left
        Dim ycord = sideTopborder + (midhBorder + sz.Height) * vwidt.Vertindex + rect.Top
        Return New Point(Xcord, ycord)
    End Function
    Private midhBorder As Integer = 30
    Private sideTopborder As Integer = 20
    Private midvborder As Integer = 30

    Public Function BuildSetLocationSizes(rect As Rectangle, lst As List(Of c)) As Dictionary(Of Integer, t)
        Dim rtndict = New Dictionary(Of Integer, t)

        Dim hw = GetHeigthwidth(lst.Count)
        Dim girdsize = Getsize(hw, rect, lst.Count)
        Dim obj As t
        Dim loc As Point

        Dim index As Integer
        ' The index starts at zero and follows the list order, so list order decides grid
        ' position; a repeated PrimaryKey makes Dictionary.Add throw.
        For Each itm In lst
            obj = Activator.CreateInstance(Of t)
            BeforeLocating(obj, itm, index)
            loc = GetLocation(hw, rect, index, lst.Count, girdsize)
            obj.SetRect(New Rectangle(loc, girdsize))

            AfterLocating(obj, itm, index)

            rtndict.Add(itm.PrimaryKey, obj)
            index += 1
        Next
        Return rtndict
    End Function
    Public Function SetLocationSizes(rect As Rectangle, dict As Dictionary(Of Integer, t))

        Dim hw = GetHeigthwidth(dict.Count)
        Dim girdsize = Getsize(hw, rect, dict.Count)

        Dim obj As t
        Dim loc As Point
        ' Objects are placed in the dictionary's enumeration order, and the grid is recomputed
        ' from the current count.
        For index = 0 To dict.Values.Count - 1
            obj = dict.Values(index)

            loc = GetLocation(hw, rect, index, dict.Count, girdsize)
            obj.SetRect(New Rectangle(loc, girdsize))
        Next
    End Function

    Protected Overridable Sub BeforeLocating(obj As t, cfobj As c, index As Integer)

    End Sub
    Protected Overridable Sub AfterLocating(obj As t, cfobj As c, index As Integer)

    End Sub
    Public Function GetHeigthwidth(count As Integer) As heightWid
        ' Counts 1 to 10 are supported; a count above 10 returns Nothing, and a count of 0 or less
        ' indexes before the start of the list and throws.
        If count <= 10 Then
            Return _lsthw(count - 1)
        End If
        Return Nothing

    End Function

End Class
End Namespace
