' A minimal ILocationSize that keeps the rectangle passed to SetRect and draws it as a black
' outline when Draw is called.
Imports GPI
Imports ControlPos.Rects
Namespace Sensors.CountMe
Public Class RectTester : Implements ILocationSize
    Public Property RectSize As Size Implements ILocationSize.RectSize
    Public Property Location As Point Implements ILocationSize.Location


    Public Sub SetLocation(pt As Point) Implements ILocationSize.SetLocation
        Location = pt
    End Sub

    Public Sub Draw(g As Graphics)
        g.DrawRectangle(Pens.Black, New Rectangle(Location, RectSize))

    End Sub

    Public Sub SetRect(rect As Rectangle) Implements ILocationSize.SetRect
        RectSize = rect.Size
        Location = rect.Location
    End Sub

End Class
End Namespace
