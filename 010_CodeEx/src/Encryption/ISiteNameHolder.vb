' Declares a contract for any object that exposes a readable and writable site name string.
Namespace Encryption
	Public Interface ISiteNameHolder
		Property SiteName() As String
	End Interface
End Namespace
