Public Class CallsClosedCSVBuilder
    Inherits CSVBuilderBase

    Sub New(ri As ReportInfoRI, lst As IList)

        MyBase.New(ri, lst)
    End Sub
    ''' <summary>
    ''' One line per item with no pivot. Every item must be a MessageDataDirect or the cast throws.
    ''' Filter lines still come from the base AddFilterStrings.
    ''' </summary>
    Protected Overrides Function GetCSVBase() As String
        Dim myStringBuilder As String = Getheader() + vbCrLf + vbCrLf
        Dim md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
        For Each o As Object In lst
            md = o
            myStringBuilder &= NMApp.Formatting.DateFMT.DateandTime(md.Time_Received) + ","
            myStringBuilder &= CsvField(md.Notification_TypeString) + ","
            myStringBuilder &= md.CustomerTimeMinutesString + ","
            myStringBuilder &= CsvField(md.Definition) + vbCrLf
        Next
        Return myStringBuilder

    End Function
    Private Shared Function CsvField(s As String) As String
        If s Is Nothing Then Return ""
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return s
        Return """" & s.Replace("""", """""") & """"
    End Function
    Protected Overridable Function Getheader() As String
        Return "Time Received,Event Type,Call Completion Time,Definition"
    End Function
End Class
