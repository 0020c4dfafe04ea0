' Builds CSV text from a list of zone rows: the optional title lines and a blank line, then the
' column header, then one line per row.
Namespace NewStuff
Public Class CountMeCSVBuilder
    Implements Messaging.CSVAttachmentCreator.ICSVCreator

    Dim _lst As Generic.List(Of DAL.OBJ.CmeZoneData)
    Dim _lstTites As Generic.List(Of String)
    Sub New(lst As Generic.List(Of DAL.OBJ.CmeZoneData), lstTites As Generic.List(Of String))
        _lst = lst
        _lstTites = lstTites
    End Sub

    Public Function GetCSVString() As String Implements Messaging.CSVAttachmentCreator.ICSVCreator.GetCSVString
        Dim sret As String = ""
        ' When titles are Nothing, both the titles and the blank separator line are left out and
        ' the header comes first.
        If _lstTites IsNot Nothing Then
            For Each s As String In _lstTites
                sret += s + vbCrLf
            Next
            sret += vbCrLf
        End If
        sret += DAL.OBJ.CmeZoneData.CSVColumns + vbCrLf
        ' The row list must not be Nothing; an empty list yields just the header line.
        For Each dat As DAL.OBJ.CmeZoneData In _lst
            sret += dat.CSVString + vbCrLf
        Next
        Return sret
    End Function
End Class
End Namespace
