' Keeps the choice of notification events and groups for a UserAvailUpdate, whose NotifyEvents and
' NotifyGroups properties hold comma-separated primary keys. Init loads every group and event into
' two caches keyed by primary key. The other methods check the stored key strings against those
' caches to split items into chosen (target) and unchosen (source) lists, and rewrite the strings
' when items are added or removed. Events drive the choice: the NotifyGroups string is only ever
' written from the parents of chosen events, and choosing a group rewrites the event list. Init
' must run before any other call, because every lookup goes through the caches.
#Region "Imports"

Imports DalnoRo.frmLoginWizard.Stage
Imports DAL

#End Region 'Imports

Public Class NotifyHandler
    Public Sub New()
        MyBase.New()
    End Sub


#Region "Fields"

    Private _frm As frmNotificationChange2
    ''' <summary>
    ''' Cache of all groups and all events, filled once by Init and keyed by PrimaryKey.
    ''' </summary>
    Dim _dictNG As Generic.Dictionary(Of Integer, DAL.OBJ.NotifyGroup) = New Generic.Dictionary(Of Integer, DAL.OBJ.NotifyGroup)
    Dim _dictNe As Generic.Dictionary(Of Integer, DAL.OBJ.NotifyEvent) = New Generic.Dictionary(Of Integer, DAL.OBJ.NotifyEvent)


#End Region 'Fields

    ''' <summary>
    ''' Returns True only when every cached event's key appears in the stored string, so it also
    ''' returns True when the cache is empty.
    ''' </summary>
    Public Function AllNeChosen(usa As DAL.OBJ.UserAvailUpdate) As Boolean
        Dim lst = GetIntlistFromString(usa.NotifyEvents)
        For Each ne In _dictNe.Values
            If Not lst.Contains(ne.PrimaryKey) Then
                Return False
            End If
        Next
        Return True
    End Function


#Region "Public Methods"

    ''' <summary>
    ''' Dictionary.Add throws on a repeated key and nothing clears the caches, so a second Init on
    ''' the same instance fails.
    ''' </summary>
    Public Sub Init()
        Dim lstNg = DAL.OBJ.NotifyGroup.DB.GetAllByPk
        For Each ng In lstNg
            _dictNG.Add(ng.PrimaryKey, ng)
        Next

        Dim lstNe = DAL.OBJ.NotifyEvent.DB.GetNotifyEventsanGroupParent
        For Each ne In lstNe
            _dictNe.Add(ne.PrimaryKey, ne)
        Next

    End Sub

    ''' <summary>
    ''' Source events are the cached events whose keys are not in the stored string; stored keys
    ''' with no cached event are ignored.
    ''' </summary>
    Public Function GetSourceEvents(usa As OBJ.UserAvailUpdate) As Generic.List(Of OBJ.NotifyEvent)
        Dim lst As Generic.List(Of OBJ.NotifyEvent) = New Generic.List(Of OBJ.NotifyEvent)
        Dim tDict = GetChosenObjectDict(_dictNe, usa.NotifyEvents)
        For Each ne In _dictNe.Values
            If Not tDict.ContainsKey(ne.PrimaryKey) Then lst.Add(ne)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Membership is tested with the group type's own equality, not by primary key.
    ''' </summary>
    Public Function GetSourceGroups(usa As OBJ.UserAvailUpdate) As Generic.List(Of OBJ.NotifyGroup)
        Dim targets = GetTargetGroups(usa)
        Dim lst As Generic.List(Of OBJ.NotifyGroup) = New Generic.List(Of OBJ.NotifyGroup)
        For Each ne In _dictNG.Values
            If Not targets.Contains(ne) Then lst.Add(ne)
        Next
        Return lst
    End Function

    Public Function GetTargetEvents(usa As OBJ.UserAvailUpdate) As Generic.List(Of OBJ.NotifyEvent)
        Return GetList(_dictNe, usa.NotifyEvents)
    End Function

    ''' <summary>
    ''' Each event's parent group is added once, in the order its first chosen event appears; for
    ''' example, events in groups 2, 5 and 2 give groups 2 and 5.
    ''' </summary>
    Public Function GetTargetGroups(usa As OBJ.UserAvailUpdate) As Generic.List(Of OBJ.NotifyGroup)
        Dim tDict As Generic.Dictionary(Of Integer, OBJ.NotifyGroup) = New Generic.Dictionary(Of Integer, OBJ.NotifyGroup)
        Dim key As Integer
        For Each ne In GetTargetEvents(usa)
            key = ne.NotifyGroup_Parent.PrimaryKey
            If Not tDict.ContainsKey(key) Then
                tDict.Add(key, ne.NotifyGroup_Parent)
            End If
        Next
        Dim lst As Generic.List(Of OBJ.NotifyGroup) = New Generic.List(Of OBJ.NotifyGroup)
        For Each ng In tDict.Values
            lst.Add(ng)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Only the first occurrence of the key is removed; the sort keeps the string in ascending
    ''' order.
    ''' </summary>
    Public Sub RemoveNe(ne As OBJ.NotifyEvent, usa As DAL.OBJ.UserAvailUpdate)
        Dim lst As Generic.List(Of Integer) = GetIntlistFromString(usa.NotifyEvents)
        lst.Remove(ne.PrimaryKey)
        lst.Sort()
        SetUaValsFromNePkList(usa, lst)
    End Sub
    ''' <summary>
    ''' For example, stored "3,7" plus event 5 becomes "3,5,7", and the group string is then rebuilt
    ''' to match.
    ''' </summary>
    Public Sub AddNe(ne As OBJ.NotifyEvent, usa As DAL.OBJ.UserAvailUpdate)
        Dim lst As Generic.List(Of Integer) = GetIntlistFromString(usa.NotifyEvents)
        lst.Add(ne.PrimaryKey)
        lst.Sort()
        SetUaValsFromNePkList(usa, lst)
    End Sub
    ''' <summary>
    ''' The event string must be written before GetTargetGroups runs, because that method reads
    ''' usa.NotifyEvents.
    ''' </summary>
    Private Sub SetUaValsFromNePkList(usa As DAL.OBJ.UserAvailUpdate, lstpkne As List(Of Integer))

        usa.NotifyEvents = GetPkStringFromintList(lstpkne)
        Dim lstpkng = GetTargetGroups(usa)
        usa.NotifyGroups = GetPkStringFromList(lstpkng)

    End Sub

    ''' <summary>
    ''' Only NotifyEvents is written here; NotifyGroups stays as it was until UpdateUaOnSave or
    ''' another event change rebuilds it.
    ''' </summary>
    Public Sub AddAllNe(usa As DAL.OBJ.UserAvailUpdate)

        usa.NotifyEvents = GetPkStringFromDict(Of OBJ.NotifyEvent)(_dictNe)


    End Sub
    ''' <summary>
    ''' The group list is rebuilt from the chosen events, so adding a group selects all of its
    ''' events and keeps every group that already has a chosen event.
    ''' </summary>
    Public Sub AddNG(ng As OBJ.NotifyGroup, usa As DAL.OBJ.UserAvailUpdate)
        Dim lstpkng = GetTargetGroups(usa)
        If Not lstpkng.Contains(ng) Then
            lstpkng.Add(ng)
        End If

        SetUaValsFromNGPkList(usa, lstpkng)

    End Sub

    ''' <summary>
    ''' Removing a group clears all of its events from the choice, because the event list is rebuilt
    ''' only from the remaining groups.
    ''' </summary>
    Public Sub RemoveNG(ng As OBJ.NotifyGroup, usa As DAL.OBJ.UserAvailUpdate)
        Dim lstpkng = GetTargetGroups(usa)
        If lstpkng.Contains(ng) Then
            lstpkng.Remove(ng)
        End If

        SetUaValsFromNGPkList(usa, lstpkng)

    End Sub

    ''' <summary>
    ''' Every cached event whose parent is in the list is chosen, in cache order; only NotifyEvents
    ''' is rewritten.
    ''' </summary>
    Private Sub SetUaValsFromNGPkList(usa As DAL.OBJ.UserAvailUpdate, lstng As List(Of OBJ.NotifyGroup))
        Dim lstpkEvents As Generic.List(Of OBJ.NotifyEvent) = New Generic.List(Of OBJ.NotifyEvent)

        For Each ne In _dictNe.Values
            If lstng.Contains(ne.NotifyGroup_Parent) Then
                lstpkEvents.Add(ne)
            End If

        Next
        usa.NotifyEvents = GetPkStringFromList(lstpkEvents)


    End Sub

    ''' <summary>
    ''' Brings NotifyGroups back in line with the chosen events; calls such as AddAllNe and AddNG
    ''' leave it unchanged.
    ''' </summary>
    Public Sub UpdateUaOnSave(usa As DAL.OBJ.UserAvailUpdate)
        Dim lstpkng = GetTargetGroups(usa)
        usa.NotifyGroups = GetPkStringFromList(lstpkng)
    End Sub


    Private Function GetPkStringFromDict(Of t As GPI.IPK)(dict As Generic.Dictionary(Of Integer, t)) As String

        Dim s = ""
        For Each kvp In dict.Values
            s = s & kvp.PrimaryKey & ","
        Next
        ' Drops the trailing comma, so keys 1, 4 give "1,4", and an empty input gives "".
        If s.Length > 0 Then s = s.Remove(s.Length - 1)
        Return s
    End Function
    Private Function GetPkStringFromList(Of t As GPI.IPK)(lst As IList(Of t)) As String

        Dim s = ""
        For Each kvp In lst
            s = s & kvp.PrimaryKey & ","
        Next
        If s.Length > 0 Then s = s.Remove(s.Length - 1)
        Return s
    End Function


    Private Function GetPkStringFromintList(lst As Generic.List(Of Integer)) As String

        Dim s = ""
        For Each i In lst
            s = s & i & ","
        Next
        If s.Length > 0 Then s = s.Remove(s.Length - 1)
        Return s
    End Function

#End Region 'Public Methods


#Region "Private Methods"

    ''' <summary>
    ''' Skips non-numeric entries, keys missing from dict and repeated keys, and returns an empty
    ''' dictionary when dict is Nothing.
    ''' </summary>
    Public Shared Function GetChosenObjectDict(Of t As GPI.IPK)(dict As Generic.Dictionary(Of Integer, t), strvalue As String) As Generic.Dictionary(Of Integer, t)
        Dim chosenDict As Generic.Dictionary(Of Integer, t) = New Generic.Dictionary(Of Integer, t)
        Dim entries() As String = strvalue.Split(",")
        Dim key As Integer
        For Each entry As String In entries
            If IsNumeric(entry) Then
                key = entry
                If dict IsNot Nothing Then
                    If dict.ContainsKey(key) Then
                        If Not chosenDict.ContainsKey(key) Then chosenDict.Add(key, dict(key))
                    End If
                End If

            End If
        Next
        Return chosenDict
    End Function

    ''' <summary>
    ''' Unlike GetChosenObjectDict, this keeps the order of the string and also keeps repeated keys.
    ''' </summary>
    Private Function GetList(Of t As GPI.IPK)(dict As Generic.Dictionary(Of Integer, t), strvalue As String) As List(Of t)
        Dim chosenList As List(Of t) = New List(Of t)
        Dim entries() As String = strvalue.Split(",")
        Dim key As Integer
        For Each entry As String In entries
            If IsNumeric(entry) Then
                key = entry
                If dict.ContainsKey(key) Then chosenList.Add(dict(key))
            End If
        Next
        Return chosenList
    End Function

    Private Function GetIntlistFromString(strvalue As String) As Generic.List(Of Integer)
        Dim lst As Generic.List(Of Integer) = New List(Of Integer)
        ' VB's = treats Nothing as equal to "", so a missing string also gives an empty list.
        If strvalue = "" Then Return lst
        Dim entries() As String = strvalue.Split(",")
        Dim key As Integer
        For Each entry As String In entries
            If IsNumeric(entry) Then
                key = entry
                lst.Add(key)
            End If
        Next
        Return lst
    End Function


#End Region 'Private Methods


End Class
