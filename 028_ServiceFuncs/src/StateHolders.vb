' Tracks successive alarm-state objects for one analog sensor. StateHolderBase keeps the last
' state object and a due-time handler shared across updates. Each subclass only chooses which kind
' of state object the base creates: battery, sensor fail or alarm value. UpdateState builds a
' fresh object from the sensor, compares it with the previous one and makes it the new previous
' one.
Imports DAL.OBJ
Imports SQLLib
Public Class StateBatteryHolder
    Inherits StateHolderBase
    Sub New(ans As AnaSensor)
        MyBase.new(ans)
        _ans = ans
    End Sub
    Protected Overrides Function GetnewAlarmStateObject() As AnaSensor.AlamSateOBJBase
        Return New AnaSensor.BatteryStateObject
    End Function
End Class
Public Class SensorFailHolder
    Inherits StateHolderBase
    Sub New(ans As AnaSensor)
        MyBase.new(ans)
        _ans = ans
    End Sub
    Protected Overrides Function GetnewAlarmStateObject() As AnaSensor.AlamSateOBJBase
        Return New AnaSensor.SensorFailObject
    End Function
End Class
Public Class StatevalueHolder
    Inherits StateHolderBase
    Protected ReadOnly Property stateobj As DAL.OBJ.AnaSensor.AlarmStateValueObject
        Get
            Return _laststateobj
        End Get
    End Property
    Public Sub New(ans As DAL.OBJ.AnaSensor)
        MyBase.New(ans)
        ' This works because the base constructor has already created _laststateobj through
        ' GetnewAlarmStateObject; the initial state is set to Notset.
        stateobj.AlarmState = NMApp.Sensors.AlarmState.Notset
        _ans = ans
    End Sub
    Protected Overrides Function GetnewAlarmStateObject() As AnaSensor.AlamSateOBJBase
        Return New AnaSensor.AlarmStateValueObject
    End Function
End Class

Public MustInherit Class StateHolderBase
    Protected _ans As AnaSensor
    Protected _laststateobj As AnaSensor.AlamSateOBJBase
    Protected _dth As New AnaSensor.dueTimhandler
    Protected MustOverride Function GetnewAlarmStateObject() As AnaSensor.AlamSateOBJBase
    Public Sub New(ans As AnaSensor)
        _ans = ans
        ' Called from the base constructor, before any subclass constructor body runs, so
        ' overrides must not depend on subclass state.
        _laststateobj = GetnewAlarmStateObject()
    End Sub
    Friend Overridable Function UpdateState(ans As AnaSensor) As AnaSensor.AlamSateOBJBase
        Dim stateobj As AnaSensor.AlamSateOBJBase = GetnewAlarmStateObject()

        ' The comparison must run before _laststateobj is replaced, or the new object would be
        ' compared with itself. The same _dth is passed on every call.
        stateobj.UpdateStatus(ans, _laststateobj, _dth)
        stateobj.CompareLast(Me._laststateobj, _dth)
        _laststateobj = stateobj
        Return stateobj

    End Function
End Class
