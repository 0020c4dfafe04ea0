' Carries one outgoing message for a service device, together with optional current-message,
' escalation and user data. The device is kept as three flat fields and rebuilt on request.
' NotifyEvent, Machine_IDString and Zone read and write through a CurrentMessage that is made on
' the first write. SetSent and IsOld track whether a sent message has been out longer than ten
' seconds.
Imports DebugSettings

Namespace LogicServiceFuncs
	Public Class OutputObject
		Public deviceaddress, DeviceName As String
		Public cm As DAL.OBJ.CurrentMessage
		Public esc As DAL.OBJ.Escalation
		Public DeviceId As Integer
		''' <summary>
		''' EMPTYDATE marks a message that was never sent, and IsOld stays False while dtsent still
		''' holds it.
		''' </summary>
		Public dtsent As Date = GPI.Dates.Standard.EMPTYDATE

		Private _MessageSent As String = ""
		Public Property ua As DAL.OBJ.UserAvailable
		Private _msg As String

		Public Sub New()
		End Sub
		Public Sub New(ByVal sd As DAL.OBJ.ServiceDevice, ByVal msg As String)
			deviceaddress = sd.DeviceAddress
			DeviceName = sd.DeviceName
			Me.msg = msg
			DeviceId = sd.PrimaryKey

		End Sub
		Public Property msg As String
			Get
				Return _msg
			End Get
			Set(value As String)
				_msg = value
			End Set
		End Property
		Public Overridable Property ServiceDevice As DAL.OBJ.ServiceDevice
			Get
				' Builds a fresh ServiceDevice on each read from the stored fields, so edits to
				' the returned object are not kept. An id of zero or less gives Nothing.
				If DeviceId > 0 Then
					Dim sd As New DAL.OBJ.ServiceDevice()
					sd.PrimaryKey = DeviceId
					sd.DeviceAddress = deviceaddress
					sd.DeviceName = DeviceName
					Return sd
				Else
					Return Nothing
				End If

			End Get
			Set(value As DAL.OBJ.ServiceDevice)
				DeviceId = value?.PrimaryKey
				deviceaddress = value?.DeviceAddress
				DeviceName = value?.DeviceName

			End Set
		End Property

		Public Overridable Property Notifyevent() As DAL.OBJ.NotifyEvent
			Set(ByVal value As DAL.OBJ.NotifyEvent)
				' The first write to any of these three properties creates cm; reads when there is
				' no cm return Nothing and create nothing.
				If cm Is Nothing Then
					cm = New DAL.OBJ.CurrentMessage()
				End If
				cm.NotifyEvent_Parent = value

			End Set
			Get
				Return cm?.NotifyEvent_Parent
			End Get
		End Property

		Public Overridable Property Machine_IDString() As String
			Set(ByVal value As String)
				If cm Is Nothing Then
					cm = New DAL.OBJ.CurrentMessage()
				End If
				cm.Machine_IDString = value
			End Set
			Get
				Return cm?.Machine_IDString
			End Get
		End Property
		Public Overridable Property Zone() As DAL.OBJ.Zone
			Set(ByVal value As DAL.OBJ.Zone)
				If cm Is Nothing Then
					cm = New DAL.OBJ.CurrentMessage()
				End If
				cm.Zone_Parent = value
			End Set
			Get
				Return cm?.Zone_Parent
			End Get
		End Property
		Public Sub SetSent()
			dtsent = Now()
		End Sub
		Public ReadOnly Property IsOld
			Get
				If (dtsent <> GPI.Dates.Standard.EMPTYDATE) Then
					' The test is strictly greater than ten seconds: a message sent at time T is
					' not old at T plus 10 seconds and is old just after that.
					If DateTime.Now() > (dtsent + New TimeSpan(0, 0, 10)) Then
						Return True
					Else
						Return False
					End If
				End If
				Return False
			End Get
		End Property
		Public Property MessageSent() As String
			Get
				Return _MessageSent
			End Get
			Set(ByVal Value As String)
				_MessageSent = Value
			End Set
		End Property
	End Class
End Namespace
