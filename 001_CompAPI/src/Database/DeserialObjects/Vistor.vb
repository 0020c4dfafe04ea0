Imports CompAPI.Database.DeserialObjects
Imports Newtonsoft.Json

Namespace Database.DeserialObjects
Public Class Vistor
    ''' <summary>
    ''' Newtonsoft maps the JSON key "date" onto jdate, because the property is named differently.
    ''' </summary>
    <JsonProperty(PropertyName:="date")>
    Public Property jdate As String
    Public Property Time As String
    Public Property iso_time As Date
    Public Property image As String
    Public Property imageBase64 As String
    ''' <summary>
    ''' The nullable numbers stay Nothing when the JSON leaves them out or sends null.
    ''' </summary>
    Public Property frame_width As Integer?
    Public Property frame_height As Integer?
    Public Property similarity As Double?
End Class
End Namespace
