' Builds CSV text from a list of report rows: optional title lines followed by a blank line, then
' the shared column header, then one line for each row that does not ask to be removed.
Namespace NewStuff.CmeDeviceRpt
Public Class CountmeDeviceCSVBuilder
    Implements Messaging.CSVAttachmentCreator.ICSVCreator
    Private _lst As IList
    Private _lstTites As List(Of String)
    Public Sub New(lst As IList, lstTites As List(Of String))
        _lst = lst
        _lstTites = lstTites
    End Sub
    Public Interface ICSVStringGetter
        ReadOnly Property CSVString As String
        ReadOnly Property ShouldRemove As Boolean
    End Interface


    Public Function GetCSVString() As String Implements Messaging.CSVAttachmentCreator.ICSVCreator.GetCSVString
        Dim str As String = ""
        If _lstTites IsNot Nothing Then
            For Each s In _lstTites
                str += s & vbCrLf
            Next
            str += vbCrLf
        End If
        str += DAL.OBJ.CmeCountDirect.CSVColumns & vbCrLf
        ' Each item must implement ICSVStringGetter, because the For Each conversion fails on any
        ' other type.
        For Each o As ICSVStringGetter In _lst
            If Not o.ShouldRemove Then
                str += o.CSVString & vbCrLf
            End If
        Next
        Return str
    End Function
End Class

End Namespace
