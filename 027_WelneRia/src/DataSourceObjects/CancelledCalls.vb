' Defines two counting records built from message data for reports. CancelledCall holds a grouping
' string, a count and a time difference, and sorts by the grouping string. EscalationCount counts
' messages for one escalation group and top level. It exposes that count as a nullable value under
' Argument and Series names, and through the ICSVString members as a single CSV value.
' ShouldaddtoList decides whether an entry passes a report's group and level filters. Both classes
' read their time difference from td.getdiff once, at construction.
Imports WelneRia.DataSourceBuilding

Namespace DataSourceObjects
Public Class CancelledCall : Implements IComparable(Of CancelledCall), ITimeDiffVal
    Private _md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
    Private _callGrouping As String
    Private _callcount As Integer
    ''' <summary>
    ''' The count starts at one because the constructing call is the first occurrence. Later calls
    ''' with the same grouping are expected to go through Increment instead of creating a new
    ''' instance.
    ''' </summary>
    Public Sub New(td As TimeDiffVal, definition As String)

        _md = td.MD
        _callcount = 1
        _callGrouping = definition
        TimeDiffval = td.getdiff
    End Sub

    Public Property TimeDiffval As Integer Implements ITimeDiffVal.TimeDiffval
    Public ReadOnly Property AttendantString As String


        Get
            Return "Attendant"
        End Get
    End Property
    Friend Sub Increment()
        _callcount += 1
    End Sub
    Public Function CompareTo(other As CancelledCall) As Integer Implements IComparable(Of CancelledCall).CompareTo
        ' String > and < follow the project's Option Compare setting, so the order is
        ' case-sensitive and ordinal unless Text comparison is set.
        If _callGrouping > other._callGrouping Then
            Return 1
        ElseIf _callGrouping < other._callGrouping Then
            Return -1
        Else : Return 0
        End If
    End Function
    Public ReadOnly Property CallGrouping As String
        Get
            Return _callGrouping
        End Get
    End Property
    Public ReadOnly Property CallCount As Integer
        Get
            Return _callcount
        End Get
    End Property
End Class

Public Class EscalationCount
    Implements IComparable(Of EscalationCount)

    Implements ICSVString

    Implements IArgumentGrouping(Of Integer)
    Implements ITimeDiffVal


#Region "IArgumentGrouping"
    Property Argument As String Implements IArgumentGrouping(Of Integer).Argument


#Region "std props"
    ''' <summary>
    '''     This is the level of the topmost escalation
    ''' </summary>
    ''' <remarks> is used as a series </remarks>
    Property Series As String Implements IArgumentGrouping(Of Integer).Series
        Get
            ' An empty override falls back to the level name held by the message data. Assigning
            ' "" again restores that fallback, and the fallback needs _md, so it fails on an
            ' instance made with the parameterless constructor.
            If _TopEscalationNameLevel = "" Then
                Return _md.TopEscalationNameLevel
            Else
                Return _TopEscalationNameLevel
            End If
        End Get
        Set(value As String)
            _TopEscalationNameLevel = value
        End Set
    End Property


    Property value As Nullable(Of Integer) Implements IArgumentGrouping(Of Integer).value
#End Region
#End Region

    Property TimeDiffval As Integer Implements ITimeDiffVal.TimeDiffval
    Private _md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect
    Private _groupName As String
    Private _level As Integer
    Public ReadOnly Property GroupName As String
        Get
            Return _groupName
        End Get
    End Property
    Public ReadOnly Property TopEscalationLevel As Integer
        Get
            Return _level
        End Get
    End Property
    Private _TopEscalationNameLevel As String = ""
    Public Sub New()

    End Sub
    Public Sub New(md As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect, td As TimeDiffVal)
        ' Starts at 1 to count the message that creates the entry. IncCount adds each later match.
        value = 1
        _md = md
        _groupName = md.EscalationGroupName
        _level = md.TopEscalationLevel
        TimeDiffval = td.getdiff
    End Sub
    ''' <summary>
    ''' Each filter applies only when its string on ri is non-empty, and all active filters must
    ''' pass. With no group filter and a level filter whose esclevelInts holds 2 and 3, a level-1
    ''' entry returns False. With both strings empty, every entry returns True.
    ''' </summary>
    Public Function ShouldaddtoList(ri As ReportInfoRI)


        With ri
            If .EscGroupInts <> "" Then
                If IsinEscGroups(.pkEgroupints) Then
                    If ri.ESCInts <> "" Then
                        If .esclevelInts.Contains(TopEscalationLevel) Then


                            Return True
                        End If
                    Else
                        Return True
                    End If
                End If
            Else
                If ri.ESCInts <> "" Then
                    If .esclevelInts.Contains(TopEscalationLevel) Then
                        Return True
                    End If
                Else
                    Return True
                End If
            End If
        End With
        Return False
    End Function
    Public Sub IncCount()

        value += 1
    End Sub
    ''' <summary>
    ''' Orders first by group name, then by level within the same name. For example, ("A",2) against
    ''' ("A",1) gives 1, and ("A",5) against ("B",1) gives -1. Different names never compare equal.
    ''' </summary>
    Public Function CompareTo(other As EscalationCount) As Integer Implements IComparable(Of EscalationCount).CompareTo
        If _groupName = other._groupName Then
            'the escalation name the same
            If _level > other._level Then 'and the level of this is greater than the other then return >

                Return 1
            ElseIf _level = other._level Then
                Return 0 'the levels are the same
            Else
                Return -1 'else the levels of this is < than other
            End If
        Else
            'the escalation names are different
            If _groupName > other._groupName Then
                Return 1
            Else
                Return -1
            End If
        End If

    End Function
    ''' <summary>
    ''' All three overloads pass the membership check to the stored message data. Because of that,
    ''' they need an instance built with the two-argument constructor.
    ''' </summary>
    Public Function IsinEscGroups(lst As List(Of DAL.OBJ.EscalationGroup)) As Boolean
        Return _md.IsinEscGroups(lst)
    End Function
    Public Function IsinEscGroups(ri As DAL.OBJ.ReportInfo) As Boolean
        Return _md.IsinEscGroups(ri)
    End Function
    Public Function IsinEscGroups(pkints As List(Of Integer)) As Boolean
        Return _md.IsinEscGroups(pkints)
    End Function

    ''' <summary>
    ''' sprop and index are ignored, since DataValueCount reports a single value. The stored count
    ''' is returned, or 0 while it is unset.
    ''' </summary>
    Public ReadOnly Property CSValue(ByVal sprop As String, ByVal index As Integer) As String Implements ICSVString.CSValue
        Get
            If value Is Nothing Then
                Return 0
            Else
                If value Is Nothing Then
                    Return 0
                Else : Return value.Value
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property DataValueCount As Integer Implements ICSVString.DataValueCount
        Get
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' The CSV headers reuse the grouping names: X is Argument and Y is Series, which includes
    ''' Series's fallback to the message data.
    ''' </summary>
    Public ReadOnly Property XHeader As String Implements ICSVString.XHeader
        Get
            Return Argument
        End Get
    End Property
    Public ReadOnly Property YHeader As String Implements ICSVString.YHeader
        Get
            Return Series
        End Get
    End Property
End Class
End Namespace
