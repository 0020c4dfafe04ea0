' Turns a report's message list into escalation counts. EscalationBuilder attaches escalation data
' to each message, then buckets messages by escalation group name. Within a group it keys them by
' top escalation level plus a grouping label, and counts repeats. The kept counts are sorted and
' handed to nulldataInserter, which pads each argument so it has an entry for every series.
' GetEscalations calls Init lazily before it first uses the escalation lookup.
Imports DAL.OBJ
Imports DORMERIX

Namespace DataSourceBuilding
Public Class EscalationBuilder
    ''' <summary>
    ''' Single shared instance, created on first read of Inst.
    ''' </summary>
    Private Shared _inst As EscalationBuilder
    Public Shared ReadOnly Property Inst() As EscalationBuilder
        Get
            If (_inst Is Nothing) Then
                _inst = New EscalationBuilder
            End If
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' Escalation lookup; stays Nothing until Init runs, either explicitly or from the first
    ''' GetEscalations call.
    ''' </summary>
    Private _dict As Dictionary(Of Integer, Escalation)
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Calling Init again reloads and replaces the whole lookup.
    ''' </summary>
    Friend Sub Init()
        _dict = Escalation.DB.GetAllDictPK(Of Integer)(Escalation.Prop.EscalationGroup_Parent, "")
    End Sub
    Public Function GetEscalations(ri As ReportInfoRI, ph As CodeEx.STypes.TDWrapper) As List(Of DataSourceObjects.EscalationCount)
        If _dict Is Nothing Then
            Init()
        End If
        Dim mdd As New List(Of Escalation)

        Dim ec As DataSourceObjects.EscalationCount = Nothing
        Dim d As New Dictionary(Of String, EscCountDict)
        Dim lst As List(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect) = ri.lstMessage
        Dim md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
        Dim mdictc As EscCountDict
        For Each md In lst
            ' Must run before the message's EscalationGroupName and TopEscalationLevel are read
            ' below, since both drive the bucketing.
            md.SetEscalations(_dict)
            ' The grouping label is read through a member name made from the grouping value plus
            ' "String", so grouping value X reads member XString of the message.
            Dim ccgroup As String = ph.GetValue(ri.Grouping.ToString() & "String", md)
            ' The first message of a group creates its bucket and its first count entry.
            If Not d.ContainsKey(md.EscalationGroupName) Then
                mdictc = New EscCountDict()

                d.Add(md.EscalationGroupName, mdictc)
                mdictc.Add(md, ccgroup, ri)
            Else
                mdictc = d(md.EscalationGroupName)
                ' A message with the same top level and grouping label as an earlier one only
                ' bumps that entry's count; otherwise it starts a new entry.
                If mdictc.Dict.TryGetValue(md.TopEscalationLevel, ccgroup, ec) Then
                    ec.IncCount()
                Else
                    mdictc.Add(md, ccgroup, ri)

                End If

            End If
        Next
        Dim lst2 As New List(Of DataSourceObjects.EscalationCount)
        ' Only entries whose ShouldaddtoList accepts the report info reach the output.
        For Each mdictc In d.Values
            mdictc.Addtovalues(lst2, ri)
        Next
        Manipulator.SortList(Of DataSourceObjects.EscalationCount)(lst2, ri)
        ' Padding runs after sorting, so each argument's series line up in the order of the sorted
        ' series list.
        Dim ndi As New nulldataInserter(Of Integer, DataSourceObjects.EscalationCount)
        ndi.Init(lst2)
        lst2 = ndi.GetList()
        Return lst2

    End Function

    ''' <summary>
    ''' Count entries for one escalation group, keyed by top escalation level and grouping label.
    ''' </summary>
    Private Class EscCountDict
        Private _dict As New Dicts.TwokeyDictionary(Of Integer, String, DataSourceObjects.EscalationCount)

        Public Sub New()

        End Sub
        Public Sub Add(ByVal md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect, ByVal CallGrouping As String, ByVal ri As ReportInfoRI)

            ' Each new entry gets a time value derived from the message, the report start and the
            ' grouping.
            Dim ar As New DataSourceObjects.EscalationCount(md, New DataSourceObjects.TimeDiffVal(md, ri.SE.ReportStart, ri.Grouping))
            ar.Argument = CallGrouping
            _dict.AddItem(ar.TopEscalationLevel, CallGrouping, ar)
        End Sub
        Friend ReadOnly Property Dict() As Dicts.TwokeyDictionary(Of Integer, String, DataSourceObjects.EscalationCount)
            Get
                Return _dict
            End Get
        End Property
        Public Sub Addtovalues(ByVal lst As List(Of DataSourceObjects.EscalationCount), ByVal ri As ReportInfoRI)
            With (ri)
                Dim call_tc As DataSourceObjects.EscalationCount
                For Each call_tc In _dict.Values
                    If call_tc.ShouldaddtoList(ri) Then
                        lst.Add(call_tc)
                    End If
                Next
            End With
        End Sub

    End Class
End Class

''' <summary>
''' Pads grouped data so every argument has one row per known series. Missing series get a new c
''' whose value is Nothing.
''' </summary>
Friend Class nulldataInserter(Of t As Structure, c As {IArgumentGrouping(Of t), New})

    Private _dict As New Dictionary(Of String, List(Of c))
    Private _Series As New List(Of String)

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Buckets items by Argument and collects each distinct Series, sorted ordinally. GetList
    ''' depends on both.
    ''' </summary>
    Friend Sub Init(ByVal lst As List(Of c))
        Dim ar As c
        For Each ar In lst
            Dicts.DOL.Add(_dict, ar.Argument, ar)

        Next

        For Each ArgumentValue As String In _dict.Keys

            For Each cv In _dict(ArgumentValue)

                If Not _Series.Contains(cv.Series) Then
                    _Series.Add(cv.Series)
                End If
            Next

        Next
        _Series.Sort(StringComparer.Ordinal)
    End Sub
    ''' <summary>
    ''' Example: the series are A, B and C, and argument Mon holds only B. The output is A
    ''' (Nothing), B, then C (Nothing). Arguments come out in dictionary key order.
    ''' </summary>
    Friend Function GetList() As List(Of c)
        Dim ms As New List(Of c)
        Dim i As Integer
        Dim o1 As Integer = 0
        Dim ag2 As IArgumentGrouping(Of t)
        Dim lst As List(Of c)
        For Each Argumentvaluse As String In _dict.Keys
            lst = _dict(Argumentvaluse)
            lst.Sort(New Iagsorter())
            o1 = 0
            For Each cx In lst
                Dim iag As IArgumentGrouping(Of t) = cx

                i = _Series.IndexOf(iag.Series)

                ' Fills every series between the last emitted index and this item's index. If i is
                ' not above o1, nothing is inserted.
                For p As Integer = o1 To i - 1
                    ag2 = New c
                    ag2.Series = _Series(p)
                    ag2.Argument = Argumentvaluse
                    ag2.value = Nothing
                    ms.Add(CType(ag2, c))
                Next
                ' Emission resumes after this item's series, so a later item with the same series
                ' adds no padding.
                o1 = i + 1
                ms.Add(CType(iag, c))
            Next
            ' Pads the series after the last real item, through the end of the list.
            For j As Integer = o1 To _Series.Count - 1
                ag2 = New c
                ag2.Series = _Series(j)
                ag2.Argument = Argumentvaluse
                ag2.value = Nothing
                ms.Add(CType(ag2, c))
            Next
        Next

        Return ms
    End Function
    ''' <summary>
    ''' Orders items by Series using VB string comparison, as used by GetList.
    ''' </summary>
    Private Class Iagsorter
        Implements IComparer(Of c)
        Public Function Compare(x As c, y As c) As Integer Implements IComparer(Of c).Compare

            If (x.Series > y.Series) Then
                Return 1
            ElseIf x.Series = y.Series Then
                Return 0
            Else
                Return -1
            End If
        End Function

    End Class

    Private Class Iagsorter(Of x As Structure)
        Implements IComparer(Of IArgumentGrouping(Of x))
        Public Function Compare(a As IArgumentGrouping(Of x), y As IArgumentGrouping(Of x)) As Integer Implements IComparer(Of IArgumentGrouping(Of x)).Compare

            If (a.Series > y.Series) Then
                Return 1
            ElseIf a.Series = y.Series Then
                Return 0
            Else
                Return -1
            End If
        End Function

    End Class

End Class
End Namespace
