Imports CR.CSV
Imports Xunit

''' <summary>
''' The comma lists that settings store (zones, notify events, user groups) and the CSV text of
''' report attachments.
''' </summary>
Public Class CSVConverterTests

    ''' <summary>
    ''' A minimal row type: CSV is "row" plus the key, and Columns is the single header Name, so the
    ''' expected strings below can be written out in full.
    ''' </summary>
    Private Class Item
        Implements GPI.IPK, ICSVObject
        Public Property PrimaryKey As Object Implements GPI.IPK.PrimaryKey
        Public ReadOnly Property CSV As String Implements ICSVObject.CSV
            Get
                Return "row" & PrimaryKey
            End Get
        End Property
        Public ReadOnly Property Columns As String Implements ICSVObject.Columns
            Get
                Return "Name"
            End Get
        End Property
    End Class

    <Fact>
    Public Sub Getlist_SkipsNonNumbersAndRoundTrips()
        ' Getlist keeps only the parts that parse as integers: "3,x,7" gives 3 and 7, and an empty
        ' string gives an empty list. GetlistasString joins with commas and adds no trailing one,
        ' so an empty list gives "".
        Assert.Equal(New List(Of Integer) From {3, 7}, Converter.Getlist("3,x,7"))
        Assert.Empty(Converter.Getlist(""))
        Assert.Equal("3,7", Converter.GetlistasString(New List(Of Integer) From {3, 7}))
        Assert.Equal("", Converter.GetlistasString(New List(Of Integer)))
    End Sub

    <Fact>
    Public Sub GetPropertyFromList_JoinsPrimaryKeys()
        Dim lst As New List(Of Item) From {New Item With {.PrimaryKey = 4}, New Item With {.PrimaryKey = 9}}
        ' Each item's PrimaryKey is joined with commas in list order: keys 4 and 9 give "4,9".
        Assert.Equal("4,9", Converter.GetPropertyFromList(Of Item)(lst))
    End Sub

    <Fact>
    Public Sub CSVBuilder_HeaderThenOneLinePerItem()
        Dim b As New CSVBuilder(Of Item)(New List(Of Item) From {New Item With {.PrimaryKey = 1}, New Item With {.PrimaryKey = 2}})
        ' GetCsvstring writes the Columns header and then each item's CSV, ending every line with
        ' CRLF. With no items, only the header line is left.
        Assert.Equal("Name" & vbCrLf & "row1" & vbCrLf & "row2" & vbCrLf, b.GetCsvstring)
        Assert.Equal("Name" & vbCrLf, New CSVBuilder(Of Item)(New List(Of Item)).GetCsvstring)
    End Sub

    ''' <summary>
    ''' A report's filter line: the chosen zones by name, or "All Zones" when every zone is chosen.
    ''' </summary>
    <Fact>
    Public Sub GetChosenStringFromDict_NamesTheChosen_OrAllWhenEveryOneIsChosen()
        ' Zones are keyed 2 and 5. Choosing "5" gives its name, Lounge. "2,5" covers every key in
        ' the dictionary, so the text passed as the all-label comes back instead.
        Dim zones As New Dictionary(Of Integer, DAL.OBJ.Zone) From {{2, New DAL.OBJ.Zone With {.PrimaryKey = 2, .ZoneName = "Bar"}}, {5, New DAL.OBJ.Zone With {.PrimaryKey = 5, .ZoneName = "Lounge"}}}
        Assert.Equal("Lounge", Converter.GetChosenStringFromDict(Of DAL.OBJ.Zone)("5", zones, "All Zones"))
        Assert.Equal("All Zones", Converter.GetChosenStringFromDict(Of DAL.OBJ.Zone)("2,5", zones, "All Zones"))
    End Sub
End Class
