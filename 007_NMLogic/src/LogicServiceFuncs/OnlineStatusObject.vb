' Holds two flags behind IOnlineStatus: whether something is online and whether being online is
' required. IsOnline is overridable and sits over a protected field.
Namespace LogicServiceFuncs
	Public Class OnlineStatusObject
		Implements IOnlineStatus
		Protected _IsOnline As Boolean
		Private _IsOnlineRequired As Boolean
		Sub New(ByVal isOnline As Boolean, ByVal isOnlineRequired As Boolean)
			' Writes the field directly, so an override of IsOnline does not run during
			' construction; IsOnlineRequired goes through its setter instead.
			_IsOnline = isOnline
			Me.IsOnlineRequired = isOnlineRequired
		End Sub

		Public Overridable Property IsOnline As Boolean Implements IOnlineStatus.IsOnline
			Set(ByVal Value As Boolean)
				_IsOnline = Value
			End Set
			Get
				Return _IsOnline
			End Get
		End Property
		Public Property IsOnlineRequired As Boolean Implements IOnlineStatus.IsOnlineRequired
			Get
				Return _IsOnlineRequired
			End Get
			Set(value As Boolean)
				_IsOnlineRequired = value

			End Set
		End Property

	End Class

End Namespace
