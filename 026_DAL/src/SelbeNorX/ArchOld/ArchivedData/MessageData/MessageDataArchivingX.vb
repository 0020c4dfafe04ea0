' Extends MessageDataDirectArching with generic reads that fill lists of any MessageDataDirect
' subtype t, so callers get their own row objects instead of the base type. Its date-range filter
' requires only a TimeFinalised later than EMPTYDATE, with no Time_Notified or IDataRestriction
' checks. Inst here is a separate, lazily created singleton. The prop columns and the shared BS
' come from the base class, so these queries run on the same DualConnectionMDD as the base
' methods.
Imports DAL.ArchOld.ArchivedData.MessageData
Imports DAL.ArchOld.Objects
Imports DAL.ArchOld.Objects.SqlDirect
Imports GPI.DBBase.DodgyDB
Imports GPI.Dates
Imports NMApp
Namespace SelbeNorX.ArchOld.ArchivedData.MessageData
Public Class MessageDataArchivingX
    Inherits MessageDataDirectArching
    Private Shared _inst As MessageDataArchivingX
    Public Shared ReadOnly Property Inst As MessageDataArchivingX
        Get
            If _inst Is Nothing Then _inst = New MessageDataArchivingX
            Return _inst
        End Get
    End Property



    ''' <summary>
    ''' Unlike the base GetMDQueryTable, this returns a finalised row in range whether or not
    ''' Time_Notified is set.
    ''' </summary>
    Protected Function GetMDQueryTableData(ByVal startdate As Date, ByVal enddate As Date, ByVal tableName As String) As SQLLib.SqlObject.JoinInfo
        Dim qu As New MessageDataDirect
        qu.settablename(tableName)
        With qu.SqlData
            .WhereGreaterorEqual(prop.Time_Received, startdate)
            .WhereLessorEqual(prop.Time_Received, enddate)
            .WhereGreater(prop.TimeFinalised, GPI.Dates.Standard.EMPTYDATE)
            Return .GetMe
        End With

    End Function

    Public Function GetCurrentMDataByDateReceivedOf(Of t As {New, MessageDataDirect})(startdate As Date, enddate As Date,
                                                  ByVal lst As List(Of t)) As List(Of t)
        Dim qu As SQLLib.SqlObject.JoinInfo = GetMDQueryTableData(startdate, enddate, "MessageDatas")
        Return AddToMessageListof(Of t)(qu.GetMe, NMCON, lst)
    End Function
    Public Function GetArchivedMessageDataof(Of t As {New, MessageDataDirect})(ByVal stable As String, ByVal startdate As Date, enddate As Date, ByVal lst As List(Of t)) As List(Of t)
        Return AddToMessageListof(Of t)(GetMDQueryTableData(startdate, enddate, stable), ARCHCON, lst)
    End Function


    ''' <summary>
    ''' Each row object is created with New t, so t needs a parameterless constructor; rows are
    ''' appended to the caller's list, which must not be Nothing.
    ''' </summary>
    Protected Function AddToMessageListof(Of t As {New, MessageDataDirect})(ByVal qu As SQLLib.SqlObject.JoinInfo, ByVal con As Integer, ByVal lst As List(Of t)) As List(Of t)
        Dim db As DataTable = BS.GetDataTableFromJoin(qu, CType(con, DAL.Serv.DataDirect.Connections))
        For Each r As DataRow In db.Rows
            Dim mbCur As New t
            qu.SetCurrentvalues(r, mbCur)
            lst.Add(mbCur)
        Next
        Return lst
    End Function
    Protected Function GetMessageListof(Of t As {New, MessageDataDirect})(ByVal qu As SQLLib.SqlObject.JoinInfo, ByVal con As Integer) As List(Of t)
        Dim db As DataTable = BS.GetDataTableFromJoin(qu, CType(con, DAL.Serv.DataDirect.Connections))
        Dim lst As New List(Of t)
        For Each r As DataRow In db.Rows
            Dim mbCur As New t
            qu.SetCurrentvalues(r, mbCur)
            lst.Add(mbCur)
        Next
        Return lst
    End Function

End Class
End Namespace
