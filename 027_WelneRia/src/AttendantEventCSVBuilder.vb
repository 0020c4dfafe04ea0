''' <summary>
''' Writes the attendant event report as CSV: it replaces the base filter lines and the base
''' cross-tab body with one flat line per event. The title and date range lines still come from the
''' base GetCSVString ahead of them.
''' </summary>
Public Class AttendantEventCSVBuilder
    Inherits CSVBuilderBase

    Sub New(ri As ReportInfoRI, lst As IList)

        MyBase.New(ri, lst)
    End Sub

    Protected Overrides Function AddFilterStrings(str As String) As String
        ' Commas in the event names and days would split the filter line into extra CSV cells, so
        ' they become " | "; an empty result adds no line at all.
        Dim eventstr As String = ri.AttendantEventNamesandDays.Replace(",", " | ")
        If eventstr <> "" Then
            str = str + eventstr + vbCrLf
        End If

        Return str
    End Function
    Protected Overrides Function GetCSVBase() As String
        Dim myStringBuilder As String = Getheader() + vbCrLf + vbCrLf
        Dim dr As DAL.OBJ.ApplicationEvent

        ' Each item is cast to ApplicationEvent; a missing attendant or authorising user still
        ' writes an empty cell, so every line keeps five columns.
        For Each o As Object In lst
            dr = o
            myStringBuilder &= NMApp.Formatting.DateFMT.DateandTime(dr.Date_Time) + ","
            myStringBuilder &= dr.EventTypeString + ","
            If dr.NMUser_Parent IsNot Nothing Then
                myStringBuilder &= dr.NMUser_Parent.NMUserName.Replace(",", " | ") + ","
            Else
                myStringBuilder &= "" + ","
            End If

            If dr.AuthNMUser_Parent IsNot Nothing Then
                myStringBuilder &= dr.AuthNMUser_Parent.NMUserName.Replace(",", " | ") + ","
            Else
                myStringBuilder &= "" + ","
            End If
            myStringBuilder &= dr.DisplayInfo.Replace(",", " | ") + vbCrLf
        Next
        Return myStringBuilder

    End Function
    Protected Overridable Function Getheader() As String
        Return "Time Received,Event Type,Attendant,Authorising User,Event Information"
    End Function
End Class
