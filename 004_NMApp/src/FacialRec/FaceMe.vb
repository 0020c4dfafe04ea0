' Defines the fixed status texts used for each kind of detected face: stranger, POI, block list
' and employee.
Namespace FacialRec
Public Class FaceMe
    Public Const Stranger_Detected As String = "Stranger Detected"
    Public Const POI_Detected As String = "POI Detected"
    Public Const BlockList_Detected As String = "BlockList Detected"
    Public Const Employee_Detected As String = "Employee Detected"

End Class
End Namespace
