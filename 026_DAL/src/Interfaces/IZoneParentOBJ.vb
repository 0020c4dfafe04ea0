' Contract for objects with a settable parent Zone, exposing its ID and the venue as name and
' object.
Imports GPI.Server.Zone
Namespace Interfaces

    Public Interface IZoneParentOBJ
        Property Zone_Parent() As OBJ.Zone

        ReadOnly Property Venue() As String

        ReadOnly Property ZoneId() As Integer

        ReadOnly Property Venue_Parent() As OBJ.Venue
    End Interface
End Namespace
