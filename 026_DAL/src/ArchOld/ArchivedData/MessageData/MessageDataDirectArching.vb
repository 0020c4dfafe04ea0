' Reads, saves and deletes message-data rows in the MessageDatas table or in a named archive
' table, using two database connections held by one shared DualConnectionMDD. The query builder
' adds date and status filters to a MessageDataDirect's SqlData. The list helpers run that join
' through BS and copy each returned row into a new MessageDataDirect. The Get, Save and Delete
' methods pass ARCHCON or NMCON to choose the connection, and archive calls set the object's table
' name first. State kept across calls is the shared BS, the lazily created Inst and the prop
' column set filled in the constructor.
Namespace ArchOld.ArchivedData.MessageData
Public Class MessageDataDirectArching
    Private Shared _inst As MessageDataDirectArching

    ''' <summary>
    ''' Column descriptors taken from MessageDataDirect.Prop in the constructor; every Where and
    ''' Order call here and in derived classes names its columns through them.
    ''' </summary>
    Protected prop As Objects.SqlDirect.MessageDataDirect.XProp
    Public Sub New()
        prop = DAL.ArchOld.Objects.SqlDirect.MessageDataDirect.Prop
    End Sub
    ''' <summary>
    ''' Created on first access and shared by all instances, including derived-class singletons, so
    ''' every read, save and delete goes through this one DualConnectionMDD.
    ''' </summary>
    Private Shared _bs As DualConnectionMDD
    Public Shared ReadOnly Property BS As DualConnectionMDD
        Get
            If _bs Is Nothing Then _bs = New DualConnectionMDD
            Return _bs
        End Get
    End Property
    Public Shared ReadOnly Property Inst As MessageDataDirectArching
        Get
            If _inst Is Nothing Then _inst = New MessageDataDirectArching
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Cast to DAL.Serv.DataDirect.Connections these match that enum, so 1 selects ARCHCON and 0
    ''' selects NMCON.
    ''' </summary>
    Protected Const ARCHCON As Integer = 1
    Protected Const NMCON As Integer = 0
    ''' <summary>
    ''' Time_Received is bounded below by startdate and above by enddate. With no restriction
    ''' object, both Time_Notified and TimeFinalised must be later than EMPTYDATE. With a
    ''' restriction object, those two checks apply only when OnlyFinalisedandNotifiedCalls is set,
    ''' and ManualRemove = True is added only when OnlyManualRemove is set. For example, a
    ''' restriction with both flags false returns every row in the range, whether notified or not.
    ''' </summary>
    Protected Function GetMDQueryTable(ByVal startdate As Date, ByVal enddate As Date,
                                       ByVal tableName As String, ByVal idr As NMApp.Reports.IDataRestriction) As SQLLib.SqlObject.JoinInfo
        Dim qu As Objects.SqlDirect.MessageDataDirect = New Objects.SqlDirect.MessageDataDirect
        qu.settablename(tableName)
        With qu.SqlData
            .WhereGreaterorEqual(prop.Time_Received, startdate)
            .WhereLessorEqual(prop.Time_Received, enddate)
            If idr Is Nothing Then
                .WhereGreater(prop.Time_Notified, GPI.Dates.Standard.EMPTYDATE)
                .WhereGreater(prop.TimeFinalised, GPI.Dates.Standard.EMPTYDATE)
            Else
                If idr.OnlyFinalisedandNotifiedCalls Then
                    .WhereGreater(prop.Time_Notified, GPI.Dates.Standard.EMPTYDATE)
                    .WhereGreater(prop.TimeFinalised, GPI.Dates.Standard.EMPTYDATE)
                End If
            End If
            If idr IsNot Nothing Then If idr.OnlyManualRemove Then .Where(prop.ManualRemove, True)
        End With
        Return qu.SqlData
    End Function


    ''' <summary>
    ''' Reads MessageDatas over NMCON and appends the matches to the caller's list, returning that
    ''' same list, so lst must not be Nothing and may already hold archived rows.
    ''' </summary>
    Public Function GetCurrentMDataByDateReceived(startdate As Date, enddate As Date,
                                                  ByVal lst As List(Of Objects.SqlDirect.MessageDataDirect),
                                                  ByVal idr As NMApp.Reports.IDataRestriction) As List(Of Objects.SqlDirect.MessageDataDirect)
        Dim qu As SQLLib.SqlObject.JoinInfo = GetMDQueryTable(startdate, enddate, "MessageDatas", idr)
        Return AddToMessageList(qu.GetMe, NMCON, lst)
    End Function

    ''' <summary>
    ''' Uses the same filter on the archive table named by stable, read over ARCHCON.
    ''' </summary>
    Public Function GetArchivedMessageData(ByVal stable As String,
                                           ByVal startdate As Date, enddate As Date,
                                           ByVal lst As List(Of Objects.SqlDirect.MessageDataDirect),
                                           ByVal idr As NMApp.Reports.IDataRestriction) As List(Of Objects.SqlDirect.MessageDataDirect)
        Return AddToMessageList(GetMDQueryTable(startdate, enddate, stable, idr), ARCHCON, lst)
    End Function

    ''' <summary>
    ''' Pages forward through the table by key. For example, pk 100 and ncount 50 gives at most 50
    ''' rows with keys above 100, in ascending order, so passing the last key seen fetches the next
    ''' page.
    ''' </summary>
    Public Function GetMessageDatasAfterID(pk As Integer, ncount As Integer) As List(Of Objects.SqlDirect.MessageDataDirect)
        Dim md As New Objects.SqlDirect.MessageDataDirect
        With md.SqlData
            .Top(ncount)
            .WhereGreater(prop.PrimaryKey, pk)
            .OrderAscending(prop.PrimaryKey)
            Return GetMessageList(md.SqlData, NMCON)
        End With
    End Function

    ''' <summary>
    ''' Each row is copied by SetCurrentvalues into a fresh object and appended in row order; an
    ''' empty result leaves lst unchanged.
    ''' </summary>
    Protected Function AddToMessageList(ByVal qu As SQLLib.SqlObject.JoinInfo, ByVal con As Integer,
                                        ByVal lst As List(Of Objects.SqlDirect.MessageDataDirect)) As List(Of Objects.SqlDirect.MessageDataDirect)
        Dim db As DataTable = BS.GetDataTableFromJoin(qu, CType(con, DAL.Serv.DataDirect.Connections))
        For Each r As DataRow In db.Rows
            Dim mbCur As New Objects.SqlDirect.MessageDataDirect
            qu.SetCurrentvalues(r, mbCur)
            lst.Add(mbCur)
        Next
        Return lst
    End Function
    Private Function GetMessageList(ByVal qu As SQLLib.SqlObject.JoinInfo, ByVal con As Integer) As List(Of Objects.SqlDirect.MessageDataDirect)
        Dim db As DataTable = BS.GetDataTableFromJoin(qu, CType(con, DAL.Serv.DataDirect.Connections))
        Dim lst As New List(Of Objects.SqlDirect.MessageDataDirect)
        For Each r As DataRow In db.Rows
            Dim mbCur As New Objects.SqlDirect.MessageDataDirect
            qu.SetCurrentvalues(r, mbCur)
            lst.Add(mbCur)
        Next
        Return lst
    End Function

    Public Function GetOneArchFromPK(tablename As String, pk As Long) As Objects.SqlDirect.MessageDataDirect
        Return GetOneFromPK(tablename, pk, ARCHCON)
    End Function
    Public Function GetOneNMFromPK(pk As Long) As Objects.SqlDirect.MessageDataDirect
        Return GetOneFromPK("MessageDatas", pk, NMCON)
    End Function
    ''' <summary>
    ''' Returns Nothing when no row has the key; otherwise only the first row is copied.
    ''' </summary>
    Protected Function GetOneFromPK(tablename As String, pk As Long, ByVal con As Integer) As Objects.SqlDirect.MessageDataDirect
        Dim md As New Objects.SqlDirect.MessageDataDirect
        md.settablename(tablename)
        With md.SqlData
            .Where(prop.PrimaryKey, pk)
            Dim dt As DataTable = BS.GetDataTableFromJoin(.GetMe, CType(con, DAL.Serv.DataDirect.Connections))
            Dim mnew As Objects.SqlDirect.MessageDataDirect = Nothing
            If dt.Rows.Count > 0 Then
                mnew = New Objects.SqlDirect.MessageDataDirect
                .SetCurrentvalues(dt.Rows(0), mnew)
            End If
            Return mnew
        End With
    End Function

    ''' <summary>
    ''' The archive table name stays set on md after the save.
    ''' </summary>
    Public Function SaveArchObject(ByVal md As Objects.SqlDirect.MessageDataDirect, ByVal stable As String) As Boolean
        md.settablename(stable)
        Return BS.SaveObject(md, CType(ARCHCON, DAL.Serv.DataDirect.Connections))
    End Function
    ''' <summary>
    ''' Neither this nor SaveEditCurrentObject resets the table name, so md is saved over NMCON
    ''' under whatever table it currently names.
    ''' </summary>
    Public Function SaveInsertCurrentObject(ByVal md As Objects.SqlDirect.MessageDataDirect) As Boolean
        Return BS.SaveObject(md, CType(NMCON, DAL.Serv.DataDirect.Connections))
    End Function
    Public Function SaveEditCurrentObject(ByVal md As Objects.SqlDirect.MessageDataDirect) As Boolean
        Return BS.SaveObject(md, CType(NMCON, DAL.Serv.DataDirect.Connections))
    End Function
    ''' <summary>
    ''' SetTodefault runs first so the delete targets md's default table and not an archive table
    ''' set earlier.
    ''' </summary>
    Public Function DeleteNMObject(ByVal md As Objects.SqlDirect.MessageDataDirect) As Boolean
        md.SetTodefault()
        Return BS.DeleteObject(md, CType(NMCON, DAL.Serv.DataDirect.Connections))
    End Function
    Public Function DeleteARCHObject(ByVal md As Objects.SqlDirect.MessageDataDirect, ByVal stable As String) As Boolean
        md.settablename(stable)
        Return BS.DeleteObject(md, CType(ARCHCON, DAL.Serv.DataDirect.Connections))
    End Function
End Class
End Namespace
