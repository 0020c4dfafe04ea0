' Paints the control as a grid of outlined cells, splitting the client area with ControlPos
' helpers.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports ControlPos

Partial Public Class TimePeriodControl
    Inherits Control
    ''' <summary>
    ''' Element type that SplitH fills, holding each cell's rectangle and index as Irect requires.
    ''' </summary>
    Private Class Timerect
        Implements Irect
        Private _rect As Rectangle
        Public Property Rect() As Rectangle Implements Irect.Rect
            Get
                Return _rect
            End Get
            Set(ByVal value As Rectangle)
                _rect = value
            End Set
        End Property

        Property Index() As Integer Implements Irect.Index
    End Class
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' DrawRectangle draws one pixel past its width and height, so trimming the right and
        ' bottom edge first keeps those outlines inside the control.
        Dim crect = RectSplit.SplitH(Of Timerect)(Rects.ChopRightBottom(ClientRectangle, 1, 1), 12, 2)
        For Each trect As Timerect In crect
            e.Graphics.DrawRectangle(Pens.Black, trect.Rect)
        Next

    End Sub
End Class
