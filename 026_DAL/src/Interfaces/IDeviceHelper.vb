' Contract for updating UserAvailable entries, with an optional refresh, or refreshing alone.
Namespace Interfaces
Public Interface IDeviceHelper
    Sub UpdateUserAvailables(lst As List(Of OBJ.UserAvailable), brefresh As Boolean)
    Sub Refresh()
End Interface
End Namespace
