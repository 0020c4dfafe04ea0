' Reduces three flags to one LoginDeviceChoices value by priority: HasDevices first, then SMS with
' or without IM, then IM alone, otherwise no escalation. For example, SMS and IM without devices
' give SMS_and_IM_User_Only.
Imports NMApp.Users
Namespace Users
Public Class LoginGroupData
Public HasSMS, HasIM, HasDevices As Boolean


ReadOnly Property DeviceChoices As LoginDeviceChoices
    Get
        If HasDevices Then Return LoginDeviceChoices.Devices_Required
        If HasSMS Then
            If HasIM Then
                Return LoginDeviceChoices.SMS_and_IM_User_Only

            Else
                Return LoginDeviceChoices.SMS_Only

            End If
        End If
        If HasIM Then Return LoginDeviceChoices.IM_UserOnly
        Return LoginDeviceChoices.No_Escalation_for_User_Groups

    End Get
End Property


End Class
End Namespace
