' Interface with one parameterless method, CommitDataChanges, for implementers to provide.
Imports GPI

Namespace Sensors
Public Interface IDeviceCommit
    Sub CommitDataChanges()
End Interface
End Namespace
