' A settings form holding a server IP list and registry data. It builds a database connection for
' a server entry, writes control values into a registry object and can enable saving.
Namespace Settings
Public Interface ISettingsForm
    Property ServerIPlist As List(Of ServerChooser.ServerIP)
    Property RegistryData As NMApp.Registry

    Function GetServeripRow() As ServerChooser.ServerIP


    Function GetNewcon(sip As ServerChooser.ServerIP) As GPI.Connections.IDBConIndex

    Sub endedit()

    Sub SetObjectsFromControls(reg As NMApp.Registry)

    Sub Enablesave(benable As Boolean)
End Interface
End Namespace
