' Turns sensor records into CSV text: any title lines, a blank line, the header row, then one row
' per record, each ending in CRLF.
Imports DAL.ArchOld.Objects.SqlDirect
Imports WelneRia.Messaging

Namespace NewStuff
Public Class SensorCSVBuilder
    Implements CSVAttachmentCreator.ICSVCreator
    Private _lst As List(Of SensorDataDirect)
    Private _lstTites As List(Of String)

    Public Sub New(lst As List(Of SensorDataDirect), lstTites As List(Of String))
        _lst = lst
        _lstTites = lstTites

    End Sub


    Public Function GetCSVString() As String Implements CSVAttachmentCreator.ICSVCreator.GetCSVString
        Dim ret As String = ""
        If _lstTites IsNot Nothing Then
            For Each s In _lstTites
                ret &= s & vbCrLf
            Next
            ' The blank line separating titles from the header appears only when titles were
            ' given.
            ret &= vbCrLf

        End If


        ret &= SensorDataDirect.CSVColumns & vbCrLf


        For Each cz In _lst
            ret &= cz.CSVString & vbCrLf

        Next

        Return ret
    End Function
End Class
End Namespace
