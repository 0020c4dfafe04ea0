Imports CalviLio.UserView
Imports DAL.OBJ
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' The staff list's device names (DeviceHelper.SetDeviceNames): each device key in a user's
    ''' Devices string, by device-type position, is shown once under its ServiceDevice name.
    ''' </summary>
    Public Class DeviceNameTests

        Private Class Holder
            Implements NMApp.IDeviceHolder
            Public Names As String = ""
            Public Property Devices As String Implements NMApp.IDeviceHolder.Devices
            Public Sub ClearNames() Implements NMApp.IDeviceHolder.ClearNames
                Names = ""
            End Sub
            Public Sub AppendToName(str As String) Implements NMApp.IDeviceHolder.AppendToName
                Names &= str
            End Sub
            Public Sub AddOtherDatatoDeviceNames() Implements NMApp.IDeviceHolder.AddOtherDatatoDeviceNames
            End Sub
            Public Sub SetDevicestring(str As String) Implements NMApp.IDeviceHolder.SetDevicestring
                Devices = str
            End Sub
            Public Function GetDevicepk(devtype As NMApp.DeviceTypes) As Integer Implements NMApp.IDeviceHolder.GetDevicepk
                Return 0
            End Function
        End Class

        <Fact>
        Public Sub SetDeviceNames_NamesEachDeviceOnceInDeviceTypeOrder()
            Dim dict As New Dictionary(Of Integer, ServiceDevice) From {
                {7, New ServiceDevice With {.DeviceName = "Pager 1"}},
                {5, New ServiceDevice With {.DeviceName = "Ext 12"}}}
            ' Pager at position 0, Dect (with its other names Phone, DectPhone, Handset) at 1.
            Dim h As New Holder With {.Devices = "7,5", .Names = "old"}
            DeviceHelper.Inst.SetDeviceNames(dict, h)
            Assert.Equal("Pager 1,Ext 12", h.Names)

            ' Empty and unknown keys add nothing.
            h.Devices = ",99"
            DeviceHelper.Inst.SetDeviceNames(dict, h)
            Assert.Equal("", h.Names)
        End Sub

    End Class

End Namespace
