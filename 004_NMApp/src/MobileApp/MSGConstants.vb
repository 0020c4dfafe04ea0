' Holds the mobile app's success status text as a shared constant.
Namespace MobileApp
Public Class MSGConstants
    Public Const SUCCESS = "Success"
End Class
End Namespace
