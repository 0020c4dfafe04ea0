' Query and save services for network connection records and the settings, mappings and
' definitions linked to them. Each class extends NMService(Of T) and keeps one lazily created
' instance behind Inst. Methods build a query in the same way: they take an entity's SqlData (or a
' GetNewJoin result) and add Where filters, ordering and joins to parent or child relations. They
' then hand it to GetListFromQuery or GetOne. Save overrides write a related parent record before
' calling the base save. Apart from the per-class instance, no state is shared between calls.
Imports SQLLib
Imports NMApp.Devices
Imports DAL.OBJ
Imports NMApp

Namespace Serv
 ''' <summary>
 ''' Singleton service for NMConnection rows; most finders filter on Target and ConnectionType and
 ''' outer-join the CPSetting and Splitter parents.
 ''' </summary>
 Public Class NMConnectionSv
    Inherits NMService(Of NMConnection)
    Private Shared _inst As NMConnectionSv

    Public Shared ReadOnly Property Inst As NMConnectionSv
        Get
            ' The instance is built on the first read of Inst and reused afterwards; the private
            ' constructor makes this property the only way to get one.
            If _inst Is Nothing Then _inst = New NMConnectionSv
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' Cached NMConnection.Prop descriptors, used below to name the columns and relations that
    ''' queries filter, order and join on.
    ''' </summary>
    Private prop As NMConnection.XProp = NMConnection.Prop

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Despite the name, no Contype filter is applied: all connections are returned, ordered by
    ''' Target.
    ''' </summary>
    Public Function GetByContype() As List(Of NMConnection)
        Dim nm As New NMConnection
        ' Ordering is added through j, taken from nm.SqlData, and the query is then run on
        ' nm.SqlData.
        Dim j = nm.SqlData
        j.OrderAscending(prop.Target)
        Return GetListFromQuery(nm.SqlData)
    End Function

    ''' <summary>
    ''' Same filter as GetPassthroughSourcecons (server targets flagged as pass-through sources),
    ''' but only the Splitter parent is joined; the CPSetting parent is not.
    ''' </summary>
    Public Function ZGetPassthroughSourcecons() As List(Of NMConnection)
        Dim nm As New NMConnection
        Dim j = nm.SqlData
        j.Where(prop.Target, ConnectionTargets.Server)
        j.Where(prop.IsPassThroughSource, True)
        j.OuterJoin(prop.Splitter_Parent)
        Return GetListFromQuery(nm.SqlData)
    End Function

    ''' <summary>
    ''' Declared without a return type, so the result is typed Object and callers must cast it to
    ''' List(Of NMConnection).
    ''' </summary>
    Public Function GetByTargetType(ByVal target As ConnectionTargets)
        Dim nm As New NMConnection
        Dim j = nm.SqlData
        j.Where(prop.Target, target)
        Return GetListFromQuery(nm.SqlData)
    End Function
    ''' <summary>
    ''' Returns DECT-target connections whose DectProtocolType equals dectType; both conditions must
    ''' hold.
    ''' </summary>
    Public Function GetDectConnections(ByVal dectType As DectProtocolTypes) As List(Of NMConnection)
        Dim nm As New NMConnection
        Dim j = nm.SqlData
        j.Where(prop.Target, ConnectionTargets.Dect)
        j.Where(prop.DectProtocolType, dectType)
        Return GetListFromQuery(nm.SqlData)
    End Function
    ''' <summary>
    ''' Base hook that receives the JoinInfo for the full list; here it orders by DeviceName and
    ''' outer-joins the CPSetting parent.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.DeviceName)
            .OuterJoin(prop.CPSetting_Parent)

        End With
    End Sub

    ''' <summary>
    ''' Loads connections with their ServiceDevice child lists plus both parents. The outer level is
    ''' sorted by connection DeviceName, and each child list by ServiceDevice DeviceName.
    ''' </summary>
    Public Function GetNMConnectionsDevice() As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .OrderAscending(prop.DeviceName)
            ' The child ordering is set on the join object j returned by OuterJoin, so it applies
            ' to the ServiceDevice rows and not to the connections.
            Dim j As SqlObject.JoinInfo = .OuterJoin(prop.ServiceDevice_List)
            j.OrderAscending(ServiceDevice.Prop.DeviceName)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        Return GetListFromQuery(nm.SqlData)
    End Function
    Public Function GetNMConnectionsCPSplitterParents() As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .OrderAscending(prop.DeviceName)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        Return GetListFromQuery(nm.SqlData)
    End Function


    ''' <summary>
    ''' No join or ordering, so only the connection columns are loaded and row order is whatever the
    ''' query returns.
    ''' </summary>
    Public Function GetConnectionsByType(ByVal cntype As ConnectionType) As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.ConnectionType, cntype)
        End With
        Return GetListFromQuery(nm.SqlData)
    End Function

    ''' <summary>
    ''' Runs the same query as GetConnectionsByType and keeps only lst(0). With three matches, the
    ''' first of the unordered result is returned. With none, Nothing is returned.
    ''' </summary>
    Public Function GetOneConnectionsByType(ByVal cntype As ConnectionType) As NMConnection
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.ConnectionType, cntype)
        End With
        Dim lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then
            Return CType(lst(0), NMConnection)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The CPSetting parent is saved first, but only when one is attached. Its result is not
    ''' checked, so the connection save still runs if that save returns False.
    ''' </summary>
    Public Overrides Function SaveObject(obj As NMConnection) As Boolean

        If obj.CPSetting_Parent IsNot Nothing Then
            CPSetting.DB.SaveObject(obj.CPSetting_Parent)
        End If
        Return MyBase.SaveObject(obj)
    End Function
    ''' <summary>
    ''' The seven target values are put into an Integer list so WhereIn can match Target against any
    ''' of them in a single query.
    ''' </summary>
    Public Function GetNotifyTargets() As List(Of NMConnection)

        Dim lst As New List(Of Integer)
        lst.Add(ConnectionTargets.Dect)
        lst.Add(ConnectionTargets.Pager)
        lst.Add(ConnectionTargets.MacIODoorDevice)
        lst.Add(ConnectionTargets.ComboDevice)
        lst.Add(ConnectionTargets.NotifyDevice)
        lst.Add(ConnectionTargets.CommUpdate)
        lst.Add(ConnectionTargets.Display)

        Dim nm As New NMConnection
        With nm.SqlData
            .WhereIn(prop.Target, lst)

        End With
        Return GetListFromQuery(nm.SqlData)
    End Function


    ''' <summary>
    ''' True when one or more rows match both target and type, not only when exactly one does.
    ''' </summary>
    Public Function HasOneconnection(ByVal cntype As ConnectionType, ByVal target As ConnectionTargets) As Boolean

        Dim nm As New NMConnection

        With nm.SqlData

            .Where(prop.Target, target)
            .Where(prop.ConnectionType, cntype)
        End With
        Dim lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns the first connection matching target and type, with both parents loaded. Without
    ''' ordering, which match comes first is not fixed. Nothing is returned on no match.
    ''' </summary>
    Public Function GetOneNMConnection(ByVal cntype As ConnectionType, ByVal target As ConnectionTargets) As NMConnection

        Dim nm As New NMConnection

        With nm.SqlData

            .Where(prop.Target, target)
            .Where(prop.ConnectionType, cntype)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        Dim lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Target-only variant of the overload above; it returns Nothing when no connection has that
    ''' target.
    ''' </summary>
    Public Function GetOneNMConnection(ByVal target As ConnectionTargets) As NMConnection

        Dim nm As New NMConnection

        With nm.SqlData

            .Where(prop.Target, target)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        Dim lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then Return lst(0)
        Return Nothing
    End Function
    ''' <summary>
    ''' Server-target connections flagged as pass-through sources, with both parents outer-joined so
    ''' sources without a CPSetting are still returned.
    ''' </summary>
    Public Function GetPassthroughSourcecons() As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection  'need to join with cpsetting if not passthrough(direct) so no need
        With nm.SqlData
            .Where(prop.Target, ConnectionTargets.Server)
            .Where(prop.IsPassThroughSource, True)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function
    ''' <summary>
    ''' Plain target filter with no joins, so CPSetting_Parent and Splitter_Parent are not filled by
    ''' this query.
    ''' </summary>
    Public Function GetNMConnectionsSimple(ByVal target As ConnectionTargets) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.Target, target)

        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function

    ''' <summary>
    ''' The ProdPrinter child is inner-joined, so printer-target connections without a ProdPrinter
    ''' child are left out.
    ''' </summary>
    Public Function GetNMConnectionsandPrinters() As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection

        With nm.SqlData
            .Where(prop.Target, ConnectionTargets.Printer)
            .InnerJoin(prop.ProdPrinter_Child)

        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function
    ''' <summary>
    ''' Both conditions apply together. For example, with target Server and extype DBSource, it
    ''' returns server connections of any type except DBSource.
    ''' </summary>
    Public Function GetTargetExcludingType(ByVal target As ConnectionTargets, ByVal extype As ConnectionType) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .WhereNotEqual(prop.ConnectionType, extype)
            .Where(prop.Target, target)

        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function


    ''' <summary>
    ''' The two WhereNotEqual calls together drop DBSource and InfoSource types, and what remains is
    ''' limited to the given target.
    ''' </summary>
    Public Function GetNonDBNMConnections(ByVal target As ConnectionTargets) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .WhereNotEqual(prop.ConnectionType, ConnectionType.DBSource)
            .WhereNotEqual(prop.ConnectionType, ConnectionType.InfoSource)
            .Where(prop.Target, target)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function

    ''' <summary>
    ''' Loads connections of the given target with both parents outer-joined; the result has the
    ''' same shape as GetconsnbyTarget.
    ''' </summary>
    Public Function GetNMConnections(ByVal target As ConnectionTargets) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection 'need to join with cpsetting if not passthrough so no need
        With nm.SqlData
            .Where(prop.Target, target)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function

    ''' <summary>
    ''' Looks the connection up again by primary key with the CPSetting parent inner-joined. It
    ''' returns that parent when a row is found. Otherwise it reaches End Function and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetCPSetting(ByVal nmcon As NMConnection) As CPSetting
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection  ' do query from nm parent because it can be passthrough also
        With nm.SqlData
            .InnerJoin(prop.CPSetting_Parent)
            .Where(prop.PrimaryKey, nmcon.PrimaryKey)

        End With
        lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then
            Return lst(0).CPSetting_Parent
        End If
    End Function
    ''' <summary>
    ''' Like GetPassthroughSourcecons, but the CPSetting parent is inner-joined, so sources with no
    ''' CPSetting are excluded.
    ''' </summary>
    Public Function GetNMConnectionSourcesforPassthroughService() As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection  ' do query from nm parent because it can be passthrough also
        With nm.SqlData
            .Where(prop.Target, ConnectionTargets.Server)
            .Where(prop.IsPassThroughSource, True)
            .InnerJoin(prop.CPSetting_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function

    ''' <summary>
    ''' Reloads nmcon by primary key so both parent records are filled. When no row matches, the
    ''' function ends without a Return and yields Nothing.
    ''' </summary>
    Public Function GetOneNMConnectionbyPkandParents(ByVal nmcon As NMConnection) As NMConnection
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.PrimaryKey, nmcon.PrimaryKey)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)

        End With
        lst = GetListFromQuery(nm.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        End If
    End Function
    Public Function GetconsnbyTarget(ByVal target As ConnectionTargets) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.Target, target)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function
    ''' <summary>
    ''' Adds a DectProtocolType filter to the target filter of GetconsnbyTarget, and keeps both
    ''' parent joins.
    ''' </summary>
    Public Function GetconsnbyTargetProtocol(ByVal target As ConnectionTargets, ByVal dpt As DectProtocolTypes) As List(Of NMConnection)
        Dim lst As List(Of NMConnection)
        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.Target, target)
            .Where(prop.DectProtocolType, dpt)
            .OuterJoin(prop.CPSetting_Parent)
            .OuterJoin(prop.Splitter_Parent)
        End With
        lst = GetListFromQuery(nm.SqlData)

        Return lst
    End Function

    Public Function GeGetPagerConnections(ByVal lst As List(Of Integer))

        Dim nm As New NMConnection
        With nm.SqlData
            .Where(prop.Target, ConnectionTargets.Pager)
        End With
    End Function
End Class
 ''' <summary>
 ''' Singleton service for NMConTraxSettings, which are looked up through their NMConnection parent.
 ''' </summary>
 Public Class NMConTraxSettingsSv
    Inherits NMService(Of NMConTraxSettings)
    Private Shared _inst As NMConTraxSettingsSv

    Public Shared ReadOnly Property Inst As NMConTraxSettingsSv
        Get
            If _inst Is Nothing Then _inst = New NMConTraxSettingsSv
            Return _inst
        End Get
    End Property
    Private prop As NMConTraxSettings.XProp = NMConTraxSettings.Prop

    Private Sub New()

    End Sub

    ''' <summary>
    ''' GetNewJoin supplies an empty query for the type, so this returns every NMConTraxSettings row
    ''' with no joins.
    ''' </summary>
    Public Function SampleFunction() As List(Of NMConTraxSettings)
        Dim j = GetNewJoin()
        Return GetListFromQuery(j.GetMe)

    End Function

    ''' <summary>
    ''' Finds the settings whose NMConnection parent matches nmc and loads the three jackpot notify
    ''' event parents.
    ''' </summary>
    Public Function _GetParent(nmc As NMConnection) As NMConTraxSettings
        Dim j = GetNewJoin()
        ' The key condition is added inside the With block on the join returned by OuterJoin, so
        ' it applies at the NMConnection_Parent level of the query.
        With j.OuterJoin(prop.NMConnection_Parent)
            .Where(prop.PrimaryKey, nmc.PrimaryKey)
        End With
        j.OuterJoin(prop.ControllerJackpotNotifyEvent_Parent)
        j.OuterJoin(prop.EGMJackpotNotifyEvent_Parent)
        j.OuterJoin(prop.MTGMJackpotNotifyEvent_Parent)

        Dim parent = GetOne(j.GetMe)
        ' When nothing is found, a new settings object linked to nmc is returned instead. It is
        ' not saved here, so callers always receive an object.
        If parent Is Nothing Then
            parent = New NMConTraxSettings
            parent.NMConnection_Parent = nmc
        End If
        Return parent
    End Function
End Class
 ''' <summary>
 ''' Singleton service for CPSetting; its AddToGetAll adds nothing, so the full list loads no
 ''' related records.
 ''' </summary>
 Public Class CPSettingSv
    Inherits NMService(Of CPSetting)
    Private Shared _inst As CPSettingSv

    Public Shared ReadOnly Property Inst As CPSettingSv
        Get
            If _inst Is Nothing Then _inst = New CPSettingSv
            Return _inst
        End Get
    End Property
    Private prop As CPSetting.XProp = CPSetting.Prop

    Private Sub New()
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    End Sub
End Class
 ''' <summary>
 ''' Singleton service for CurMessageUpdate rows, filtered by update type and joined to user, event,
 ''' machine and zone parents.
 ''' </summary>
 Public Class CurMessageUpdateSv
    Inherits NMService(Of CurMessageUpdate)
    Private Shared _inst As CurMessageUpdateSv

    Public Shared ReadOnly Property Inst As CurMessageUpdateSv
        Get
            If _inst Is Nothing Then _inst = New CurMessageUpdateSv
            Return _inst
        End Get
    End Property
    Private prop As CurMessageUpdate.XProp = CurMessageUpdate.Prop

    Private Sub New()

    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub
    ''' <summary>
    ''' The With block adds nothing, so this returns every CurMessageUpdate row without joins.
    ''' </summary>
    Public Function SampleFunction() As List(Of CurMessageUpdate)
        Dim j As New CurMessageUpdate
        With j.SqlData

        End With
        Return GetListFromQuery(j.SqlData)

    End Function
    ''' <summary>
    ''' Each chained OuterJoin is called on the join returned by the previous one. That links NMUser
    ''' through the UserAvailable parent, and the Zone parents through the NMMachine and
    ''' ZoneSequence parents.
    ''' </summary>
    Public Function GetWithUserParents(ByVal utype As Messaging.CurrentMessageUpdateType) As List(Of CurMessageUpdate)
        Dim cm As New CurMessageUpdate
        With cm.SqlData
            .Where(prop.CMUpdateType, utype)
            'Don't seem to work cant turn use a meter on a screen in user setting for NMmachine and zonesequence , inversion access
            .OuterJoin(prop.UserAvailable_Parent).OuterJoin(UserAvailUpdate.Prop.NMUser_Parent)
            .OuterJoin(prop.NotifyEvent_Parent)
            .OuterJoin(prop.NMMachine_Parent).OuterJoin(prop.Zone_Parent)
            .OuterJoin(prop.ZoneSequence_Parent).OuterJoin(prop.Zone_Parent)
        End With
        Return GetListFromQuery(cm.SqlData)

    End Function
    ''' <summary>
    ''' The NMUser join hangs off an outer join of UserAvailable but is itself an inner join.
    ''' </summary>
    Public Function GetUserParent(ByVal utype As Messaging.CurrentMessageUpdateType) As List(Of CurMessageUpdate)
        Dim cm As New CurMessageUpdate
        With cm.SqlData
            .Where(prop.CMUpdateType, utype)
            'Dont seem to work cant turn use a meter on a screen in user setting for NMmachine and zonesequence , inversion access
            .OuterJoin(prop.UserAvailable_Parent).InnerJoin(UserAvailUpdate.Prop.NMUser_Parent)
        End With
        Return GetListFromQuery(cm.SqlData)

    End Function

End Class
 ''' <summary>
 ''' Singleton service for CustomColName; it can load each column name together with its
 ''' CustomMapping children.
 ''' </summary>
 Public Class CustomColNameSv
    Inherits NMService(Of CustomColName)
    Private Shared _inst As CustomColNameSv

    Public Shared ReadOnly Property Inst As CustomColNameSv
        Get
            If _inst Is Nothing Then _inst = New CustomColNameSv
            Return _inst
        End Get
    End Property
    Private prop As CustomColName.XProp = CustomColName.Prop

    Private Sub New()

    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' Only forwards to the base Getall, which uses the empty AddToGetAll hook above.
    ''' </summary>
    Public Overrides Function Getall() As System.Collections.Generic.List(Of CustomColName)
        Return MyBase.Getall()
    End Function
    ''' <summary>
    ''' Outer-joins the CustomMapping list, so column names that have no mappings are still
    ''' returned.
    ''' </summary>
    Public Function GetChildren() As List(Of CustomColName)
        With GetNewJoin()
            Dim j = .OuterJoin(prop.CustomMapping_List)
            Return GetListFromQuery(.GetMe)
        End With


    End Function


End Class
 ''' <summary>
 ''' Singleton service for CustomMapping; every full-list load inner-joins the owning CustomColName.
 ''' </summary>
 Public Class CustomMappingSv
    Inherits NMService(Of CustomMapping)
    Private Shared _inst As CustomMappingSv

    Public Shared ReadOnly Property Inst As CustomMappingSv
        Get
            If _inst Is Nothing Then _inst = New CustomMappingSv
            Return _inst
        End Get
    End Property
    Private prop As CustomMapping.XProp = CustomMapping.Prop

    Private Sub New()

    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.CustomColName_Parent)
        End With
    End Sub
    ''' <summary>
    ''' Filters on the CustomColName_Parent relation with the col object, and inner-joins that
    ''' parent so each mapping comes back with it filled.
    ''' </summary>
    Public Function GetFromColumn(ByVal col As CustomColName) As List(Of CustomMapping)
        Dim cm As New CustomMapping

        With cm.SqlData
            .Where(prop.CustomColName_Parent, col)
            .InnerJoin(prop.CustomColName_Parent)
        End With
        Return GetListFromQuery(cm.SqlData)
    End Function

End Class
 ''' <summary>
 ''' Singleton service for DBSourceConnection records, which each hang off an NMConnection parent.
 ''' </summary>
 Public Class DBSourceConnectionSv
    Inherits NMService(Of DBSourceConnection)
    Private Shared _inst As DBSourceConnectionSv

    Public Shared ReadOnly Property Inst As DBSourceConnectionSv
        Get
            If _inst Is Nothing Then _inst = New DBSourceConnectionSv
            Return _inst
        End Get
    End Property
    Private prop As DBSourceConnection.XProp = DBSourceConnection.Prop

    Private Sub New()

    End Sub
    ''' <summary>
    ''' The NMConnection parent is inner-joined, so the full list only holds sources that have a
    ''' parent connection.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata

            .InnerJoin(prop.NMConnection_Parent)
        End With
    End Sub
    ''' <summary>
    ''' The parent connection is saved first, with no null check on it. If that save fails, False is
    ''' returned and the source is not saved.
    ''' </summary>
    Public Overrides Function SaveObject(obj As DBSourceConnection) As Boolean

        If Not NMConnection.DB.SaveObject(obj.NMConnection_Parent) Then Return False
        Return MyBase.SaveObject(obj)
    End Function
    Public Function GetDBSourceConnection(nmcon As NMConnection) As DBSourceConnection

        ' and link in case IP is needed. do not save nmcon
        Dim obj As New DBSourceConnection
        ' The key filter sits on the inner join of NMConnection_Parent, tying the source to nmcon.
        ' GetOne then returns a single source.
        With obj.SqlData
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmcon.PrimaryKey)
            End With

        End With
        Return GetOne(obj.SqlData)
    End Function

End Class
 ''' <summary>
 ''' Singleton service for Definition rows and their subtypes, grouped under a CMCancel parent.
 ''' </summary>
 Public Class DefinitionSv
    Inherits NMService(Of Definition)
    Private Shared _inst As DefinitionSv

    Public Shared ReadOnly Property Inst As DefinitionSv
        Get
            If _inst Is Nothing Then _inst = New DefinitionSv
            Return _inst
        End Get
    End Property
    Private prop As Definition.XProp = Definition.Prop

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Generic over Definition subtypes with a parameterless constructor. GetNewJoin(Of t) builds
    ''' the query for type t, so the list is typed as t.
    ''' </summary>
    Public Function GetAllOf(Of t As {Definition, New})() As List(Of t)
        Dim j = GetNewJoin(Of t)()
        Return GetListFromQuery(j.GetMe)

    End Function
    ''' <summary>
    ''' Generic form of ZGetFromCancelParent: it returns definitions of type t whose CMCancel parent
    ''' is cm.
    ''' </summary>
    Public Function ZGetFromCancelParentOf(Of t As {Definition, New})(ByVal cm As CMCancel) As List(Of t)

        Dim j = GetNewJoin(Of t)()
        With j
            .InnerJoin(prop.CMCancel_Parent)
            .Where(prop.CMCancel_Parent, cm)

        End With
        Return GetListFromQuery(j.GetMe)

    End Function
    Public Function ZGetFromCancelParent(ByVal cm As CMCancel) As List(Of Definition)
        Dim j = GetNewJoin()
        With j
            .InnerJoin(prop.CMCancel_Parent)
            .Where(prop.CMCancel_Parent, cm)

        End With
        Return GetListFromQuery(j.GetMe)

    End Function
    ''' <summary>
    ''' Filters on a CMCancel_Parent of Nothing to return definitions that have no cancel parent.
    ''' </summary>
    Public Function ZGetNullParents() As List(Of Definition)
        Dim j As New Definition
        With j.SqlData
            .Where(prop.CMCancel_Parent, Nothing)

        End With
        Return GetListFromQuery(j.SqlData)
    End Function
    ''' <summary>
    ''' The inner join means Getall returns only definitions that have a CMCancel parent, so those
    ''' found by ZGetNullParents are not included.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.CMCancel_Parent)

        End With
    End Sub

    ''' <summary>
    ''' Returns definitions whose SavetoMember flag is False.
    ''' </summary>
    Public Function GetNonMemberDefinitions() As List(Of Definition)
        Dim j As New Definition
        With j.SqlData
            .Where(prop.SavetoMember, False)
        End With
        Return GetListFromQuery(j.SqlData)
    End Function
    Public Function Getdeliberatefail() As List(Of Definition)
        Dim j As New Definition
        Dim jn = j.SqlData
        ' The condition is passed as raw text rather than through a Definition.Prop descriptor, so
        ' it is not checked against the property names.
        jn.Where("deliberateFail = true")
        Return GetListFromQuery(j.SqlData)
    End Function


End Class
End Namespace
