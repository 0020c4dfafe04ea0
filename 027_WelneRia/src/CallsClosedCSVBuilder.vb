''' <summary>
''' Writes the calls closed CSV as one flat line per call, keeping the base title, date and filter
''' lines and overriding only the body.
''' </summary>
Public Class CallsClosedCSVBuilder
    Inherits CSVBuilderBase

    Sub New(ri As ReportInfoRI, lst As IList)

        MyBase.New(ri, lst)
    End Sub
    Protected Overrides Function GetCSVBase() As String
        Dim myStringBuilder As String = Getheader() + vbCrLf + vbCrLf
        Dim md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
        For Each o As Object In lst
            md = o
            myStringBuilder &= NMApp.Formatting.DateFMT.DateandTime(md.Time_Received) + ","
            ' Free-text fields pass through CsvEscape so commas inside them do not add columns;
            ' the minutes string is written unchanged.
            myStringBuilder &= CallModel.CallFieldRegistry.CsvEscape(md.Notification_TypeString) + ","
            myStringBuilder &= md.CustomerTimeMinutesString + ","
            myStringBuilder &= CallModel.CallFieldRegistry.CsvEscape(md.Definition) + vbCrLf
        Next
        Return myStringBuilder

    End Function
    Protected Overridable Function Getheader() As String
        Return "Time Received,Event Type,Call Completion Time,Definition"
    End Function
End Class
