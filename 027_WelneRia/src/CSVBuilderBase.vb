''' <summary>
''' Turns a report result list into CSV text: GetCSVString writes the title, date range and filter
''' lines, then a cross-tab body where each distinct XHeader becomes a column and each distinct
''' YHeader a row. GetCSVBase collects the columns as HeaderIndex entries, GetRowObjectDictionary
''' groups items into RowObject rows by YHeader, and RowObject.GetString renders each row once per
''' value block. Subclasses override AddFilterStrings, GetCSVBase or GetRowObjectDictionary to
''' change the filters, the body or the row grouping.
''' </summary>
Public Class CSVBuilderBase
    Implements Messaging.CSVAttachmentCreator.ICSVCreator

    Protected ri As ReportInfoRI
    Protected lst As IList

    Sub New(ri As ReportInfoRI, lst As IList)

        Me.ri = ri
        Me.lst = lst
    End Sub

    ''' <summary>
    ''' Items are read late-bound, so each needs XHeader and YHeader; the first item for a YHeader
    ''' creates its row, later ones fill their column slots, and an item repeating both headers
    ''' overwrites the earlier one.
    ''' </summary>
    Protected Overridable Function GetRowObjectDictionary(dicthi As Dictionary(Of String, HeaderIndex)) As Dictionary(Of String, RowObject)
        Dim rowYheader As String = ""
        Dim d As New Dictionary(Of String, RowObject)

        For Each o As Object In lst
            rowYheader = o.YHeader
            Dim hi As HeaderIndex = dicthi(o.XHeader)
            If d.ContainsKey(rowYheader) = False Then
                d.Add(rowYheader, New RowObject(o, hi, dicthi.Count))
            Else
                Dim rowobj As RowObject = d.Item(rowYheader)
                rowobj.AddICS(o, hi)
            End If
        Next
        Return d
    End Function
    Protected Class HeaderIndex
        Public ics As DataSourceObjects.ICSVString
        Public index As Integer


        Sub New(ics As DataSourceObjects.ICSVString, index As Integer)

            Me.ics = ics
            Me.index = index
        End Sub


    End Class

    Protected Class RowObject
        Private ICSArray As Array
        Private _ics As DataSourceObjects.ICSVString
        Private Yheader As String
        Private DataValueCount As Integer
        Public Sub New(Yheader As String, DataValueCount As Integer, colcount As Integer)
            ICSArray = Array.CreateInstance(GetType(DataSourceObjects.ICSVString), colcount)
            Me.Yheader = Yheader
            Me.DataValueCount = DataValueCount
        End Sub

        Public Sub New(ics As DataSourceObjects.ICSVString, hi As HeaderIndex, colcount As Integer)
            ICSArray = Array.CreateInstance(ics.GetType, colcount)
            ICSArray(hi.index) = ics
            Yheader = ics.YHeader
            DataValueCount = ics.DataValueCount
            _ics = ics
        End Sub

        Sub AddICS(ics As DataSourceObjects.ICSVString, hi As HeaderIndex)
            ICSArray(hi.index) = ics
        End Sub

        ''' <summary>
        ''' Writes the row label followed by one comma-prefixed cell per column, so three columns
        ''' with slot 1 empty give "label,a,,c". Each cell comes from the item's indexer with this
        ''' row's label and the block index.
        ''' </summary>
        Public Function GetString(drindex As Integer) As String
            Dim str As String = Yheader
            Dim ics As DataSourceObjects.ICSVString


            For k As Integer = 0 To ICSArray.Length - 1
                ics = ICSArray(k)
                str &= ","
                If ics IsNot Nothing Then
                    str &= ics(Yheader, drindex)
                Else

                End If
            Next
            Return str
        End Function
    End Class


    Public Function GetCSVString() As String Implements Messaging.CSVAttachmentCreator.ICSVCreator.GetCSVString
        Dim str As String = ""
        str = ri.GetTitle(" | ") + vbCrLf
        ' Commas are removed from the date range so it stays a single CSV cell.
        str = str + NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd).Replace(",", "") + vbCrLf
        str = AddFilterStrings(str)
        str = str + GetCSVBase()
        Return str
    End Function


    Protected Overridable Function AddFilterStrings(str As String) As String
        Dim eventstr As String = ri.GetNotfyCSVFilterString()
        If eventstr <> "" Then
            str = str + eventstr + vbCrLf
        End If
        str = str + ri.GetZoneandDaysFilter(" | ") + vbCrLf + vbCrLf
        Return str
    End Function

    Protected Overridable Function GetCSVBase() As String
        Dim str As String = ""
        Dim rowYheader As String = ""

        Dim ics As DataSourceObjects.ICSVString

        Dim dicthi As New Dictionary(Of String, HeaderIndex)
        ' Ends as the DataValueCount of the last item in the list, or 1 for an empty list; it sets
        ' how many header-plus-rows blocks are written.
        Dim datacolcount As Integer = 1
        For Each o As Object In lst
            ics = o
            datacolcount = ics.DataValueCount
            rowYheader = ics.XHeader
            If dicthi.ContainsKey(rowYheader) = False Then
                ' The index is the count before insertion, so columns are numbered 0, 1, 2 in the
                ' order their XHeader first appears.
                dicthi.Add(rowYheader, New HeaderIndex(ics, dicthi.Count))
            End If
        Next
        Dim dictrowObjs As Dictionary(Of String, RowObject) = GetRowObjectDictionary(dicthi)


        ' Each block repeats the column header line, which starts with an empty cell above the row
        ' labels; with two blocks the output is header, rows, two blank lines, header, rows.
        For rowindex As Integer = 0 To datacolcount - 1
            For Each hi As HeaderIndex In dicthi.Values
                str &= "," + hi.ics.XHeader
            Next
            str = str + vbCrLf
            For Each rowobj As RowObject In dictrowObjs.Values
                str = str + rowobj.GetString(rowindex) + vbCrLf
            Next
            If rowindex < datacolcount - 1 Then

                str = str + vbCrLf
                str = str + vbCrLf
            End If

        Next
        Return str
    End Function

End Class
