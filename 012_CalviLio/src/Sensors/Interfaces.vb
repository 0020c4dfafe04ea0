Imports ControlPos
Namespace Sensors
    ''' <summary>
    ''' Implemented by whatever hosts sensor controls: it shows a context menu for a given control
    ''' at a point and exposes the form that owns it.
    ''' </summary>
    Public Interface IContextParent
        Sub ShowcontextMenu(ByVal sender As CalviLio.Sensors.ASControl, ByVal location As System.Drawing.Point)
        ReadOnly Property ParentForm() As System.Windows.Forms.Form
    End Interface
    ''' <summary>
    ''' Generic over t, the answer value that each control takes through InitAns and Redraw and
    ''' holds in its Ans property.
    ''' </summary>
    Public Interface IControl(Of t)
        Inherits ControlPos.Rects.ILocation
        Sub CreateControls()
        Sub InitLayout()
        Sub InitGauge(ByVal index As Integer)
        Sub AddControls(ByVal frm As System.Windows.Forms.Form)
        Sub EndInit()
        ''' <summary>
        ''' The optional flag defaults to False, so callers that omit it get the ordinary redraw
        ''' path.
        ''' </summary>
        Sub Redraw(ByVal ans As t, Optional ByVal ballways As Boolean = False)
        Sub InitAns(ByVal ans As t)
        Property Contextparent As IContextParent
        Property Ans As t

    End Interface
End Namespace
