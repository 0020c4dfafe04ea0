' Adds the runtime side to the shared customisation data: it filters users and current messages by
' the zone list and by the excluded notify events, and it shows and sets both lists as delimited
' strings. The three implemented filter interfaces let the user and message getters call straight
' into these lists. An empty ZoneList means no zone restriction, while the notify event exclusions
' apply in every message filter. Snapshot methods copy the stored fields into a plain SharedData
' or a parentless copy, and SetzoneStatusBar builds a caption from the two lists and the site
' name.
Imports NMApp
Imports NMApp.Client
Imports CalviLio.UserView.FilterControls
Imports NMLogic
Imports CalviLio
Imports DAL.OBJ
Imports NMLogic.Client
Imports SQLLib

Namespace Customisation.New
    Public Class SharedDataUi
        Inherits SharedData
        Implements UserView.UserAvailableListGetter2.IUserFilter, CurrentMessageGetter.INEFilter, CurrentMessageGetter3.IFilter
        'used to be of type item data but then need to save at each change which is a pain
        Sub New(ByVal parent As ICustInfo)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Copies the saved base fields from sd into this new UI instance, so that loaded plain
        ''' data gains the filtering behaviour.
        ''' </summary>
        Sub new(sd as sharedData, parent As ICustInfo)
            _parent = parent
            sd.copybasedata(me)
        End Sub
        Protected _parent As ICustInfo
        ''' <summary>
        ''' Only passes through to the base list; it is overridden so that it can serve as the
        ''' IFilter Zonelist member.
        ''' </summary>
        Public Overrides Property ZoneList() As System.Collections.Generic.List(Of Integer) Implements CurrentMessageGetter3.IFilter.Zonelist
            Get
                Return MyBase.ZoneList
            End Get
            Set(ByVal Value As System.Collections.Generic.List(Of Integer))
                MyBase.ZoneList = Value
            End Set
        End Property
        ''' <summary>
        ''' The copy has no parent, because Nothing is passed for it.
        ''' </summary>
        Function Cloneme() As sharedData
            Dim ic As SharedDataUi = New SharedDataUi(Nothing)

            CopyBaseData(ic)
            Return ic
        End Function
        ''' <summary>
        ''' Gives a plain SharedData copy of the fields, which the joined class stores when it
        ''' builds serialisable data.
        ''' </summary>
        Function GetBaseData() As SharedData
            Dim ic As SharedData = new SharedData()
            CopyBaseData(ic)
            Return ic
        End Function
        Property NEExcludes() As String
            Get
                Return CR.CSV.Converter.GetlistasString(NEExcludeList)
            End Get
            Set(ByVal Value As String)

                NEExcludeList = CR.CSV.Converter.Getlist(Value)
            End Set
        End Property

        Property Zones() As String
            Get
                Return CR.CSV.Converter.GetlistasString(ZoneList)
            End Get
            Set(ByVal Value As String)
                ZoneList = CR.CSV.Converter.Getlist(Value)
            End Set
        End Property

        ''' <summary>
        ''' The two lists are taken over from the legacy object without being copied.
        ''' </summary>
        Friend Sub InitFromPrevVersion(cu As CustomInfo)
            NEExcludeList = cu.NEExcludeList
            ZoneList = cu.ZoneList
        End Sub

        ''' <summary>
        ''' Looked up from the database on first access and cached in _si for the life of this
        ''' object.
        ''' </summary>
        Public ReadOnly Property Site() As DAL.OBJ.SiteInfo
            Get
                If _si Is Nothing Then
                    _si = SiteInfo.DB.GetSiteInfo
                End If
                Return _si
            End Get
        End Property
        Private _si As SiteInfo

        ''' <summary>
        ''' Names follow the order returned by the venue query, not the order of ZoneList: with
        ''' zones A=1, B=2 and C=3 and a ZoneList of {1,3}, the result is "A,C", and no match gives
        ''' "".
        ''' </summary>
        Function GetZoneNames() As String


            'get all zones
            Dim lst As List(Of Zone) = Zone.DB.GetVenueParentOrderby
            'only include those in the 'zonelist'

            Dim s As String = ""
            For Each z As Zone In lst
                If ZoneList.Contains(z.PrimaryKey) Then
                    s &= z.ZoneName & ","
                End If
            Next
            If lst.Count > 0 Then
                If s.Length > 0 Then
                    Return s.Remove(s.Length - 1) 'remove last ,
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Function
        ''' <summary>
        ''' filters the list to msgs which are allowed
        ''' </summary>
        ''' <param name="SourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FilterByNotifyEvents(ByVal SourceList As List(Of CurrentMessage)) As List(Of CurrentMessage) Implements CurrentMessageGetter.INEFilter.FilterByNotifyEvents

            Dim cms As New List(Of CurrentMessage)
            ' A Nothing source list gives an empty list instead of an exception.
            If SourceList Is Nothing = False Then
                For Each cm As CurrentMessage In SourceList
                    If NEExcludeList.Contains(cm.NotifyEventPK) = False Then
                        cms.Add(cm)
                    End If
                Next
            End If


            Return cms

        End Function

        ''' <summary>
        ''' Both overloads rebuild the shared ZoneInfoStore dictionary from the current ZoneList;
        ''' the form overload does the same work as this one.
        ''' </summary>
        Public Sub SetAllCustomItems()
            ZoneInfoStore.Inst.CreateDictionary(ZoneList)
        End Sub

        Public Sub SetAllCustomItems(ByVal frm As IClientForm)
            ZoneInfoStore.Inst.CreateDictionary(ZoneList)
        End Sub
        ''' <summary>
        ''' With excluded events named X and Y this returns "Excluding X,Y"; with no matches it
        ''' returns "".
        ''' </summary>
        Function GetExcludedEventNames() As String
            Dim s As String = ""
            Dim n As Integer = 0
            For Each ne As NotifyEvent In NotifyEvent.DB.Getall
                If NEExcludeList.Contains(ne.PrimaryKey) Then
                    If n > 0 Then
                        s = s & "," & ne.NotName
                    Else
                        s = ne.NotName
                    End If

                    n += 1
                End If
            Next
            If n > 0 Then
                Return "Excluding " & s
            Else
                Return ""
            End If
        End Function

        Public Sub SetzoneStatusBar(ByVal frm As IClientForm)
            ' This gives text such as "Excluding X Including A,C in Main". When nothing is
            ' excluded, the caption starts with a space.
            frm.bsz.Caption = GetExcludedEventNames() & " Including " & GetZoneNames() & " in " & Site.SiteName
        End Sub

        Public Function FilterUsers(lst As List(Of UserAvailable)) As List(Of UserAvailable) Implements UserView.UserAvailableListGetter2.IUserFilter.FilterUsers
            Dim users As New Generic.List(Of UserAvailable)


            For Each user As UserAvailable In lst
                ' An empty zone list keeps every user; otherwise the user's own ContainsZone check
                ' against the list decides.
                If ZoneList.Count = 0 Then
                    users.Add(user)
                ElseIf user.ContainsZone(ZoneList) Then
                    users.Add(user)
                End If


            Next

            Return users

        End Function
        ''' <summary>
        ''' filter by notify event, 
        ''' maps events on both NT and standard event so use
        ''' </summary>
        ''' <param name="lst"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FilterByevent(ByVal lst As List(Of MessageData)) As List(Of MessageData) Implements CurrentMessageGetter3.IFilter.FilterByevent

            ' Only the notify event exclusion is checked here, with no zone test.
            Dim bfilter As List(Of MessageData) = New List(Of MessageData)

            For Each m As MessageData In lst
                If NEExcludeList.Contains(m.NotifyEvent_ID) = False Then
                    bfilter.Add(m)
                End If

            Next
            Return bfilter
        End Function
        Function FilterMsgs(ByVal lst As List(Of CurrentMessage)) As List(Of CurrentMessage) Implements CurrentMessageGetter3.IFilter.FilterMsgs
            'create a new list 
            Dim ret As New List(Of CurrentMessage)

            'loop through 
            'check the notify events 
            For Each cm As CurrentMessage In lst
                ' With no zones set, only the event exclusion applies; otherwise a message must be
                ' in a listed zone and also not have an excluded event. For example, ZoneList {1}
                ' drops a zone 2 message even when its event is allowed.
                If ZoneList.Count = 0 Then
                    If NEExcludeList.Contains(cm.NotifyEventPK) = False Then
                        
                        ret.Add(cm)
                    End If
                ElseIf ZoneList.Contains(cm.Zone_ID) AndAlso NEExcludeList.Contains(cm.NotifyEventPK) = False Then

                    ret.Add(cm)
                End If
            Next

            Return ret
        End Function

     
        ''' <summary>
        ''' Same rule as FilterMsgs.
        ''' </summary>
        Public Function FilterMessages(lst As List(Of CurrentMessage)) As List(Of CurrentMessage)
             Dim ret As New List(Of CurrentMessage)

            'loop through 
            'check the notify events 
            For Each cm As CurrentMessage In lst
                ' This is not tied to any interface, so it can be called directly on this class.
                If ZoneList.Count = 0 Then
                    If NEExcludeList.Contains(cm.NotifyEventPK) = False Then
                        
                        ret.Add(cm)
                    End If
                ElseIf ZoneList.Contains(cm.Zone_ID) AndAlso NEExcludeList.Contains(cm.NotifyEventPK) = False Then

                    ret.Add(cm)
                End If
            Next

            Return ret
        End Function
    End Class

End Namespace
