' Contract for objects linked to a second ServiceDevice by parent and ID.
Namespace Interfaces
    Public Interface IHasdevice2
        Property ServiceDevice2_Parent() As OBJ.ServiceDevice
        Property ServiceDevice2_ID() As Integer

    End Interface
End Namespace
