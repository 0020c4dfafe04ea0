' Reads and updates mobile app message rows whose Status and WinServAction columns hold bit flags
' from AppStatusTypes. Each update ORs a flag into a column, writing the flag's numeric value into
' the SQL text, so nothing here clears a flag and setting it again changes nothing. Queries select
' rows by masking those columns. The single-message UpdateMessageStatus is what stops
' GetUnrepondedByMessageType from returning a row a second time.
Imports NMApp
Imports NMApp.MobileApp
Namespace Serv
Public Class MobileAppMessageSv
    Inherits NMService(Of OBJ.MobileAppMessage)
    Private Shared _inst As MobileAppMessageSv
    Public Shared ReadOnly Property Inst() As MobileAppMessageSv
        Get
            If _inst Is Nothing Then _inst = New MobileAppMessageSv
            Return _inst
        End Get
    End Property
    Dim prop As OBJ.MobileAppMessage.XProp = OBJ.MobileAppMessage.Prop
    Private Sub New()
    End Sub
    ''' <summary>
    ''' No Where is added, so the Closed flag goes into Status and WinServAction of every message
    ''' row; UpdateOnManualclose limits the same update to one current message.
    ''' </summary>
    Public Sub CloseallonShutdown()
        Dim v As MobileApp.AppStatusTypes = MobileApp.AppStatusTypes.Closed
        With GetNewJoin
            .AddUpdate(" [Status] = [Status] | " & v)
            .AddUpdate(" WinServAction = WinServAction | " & v)
            performactionquery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub
    Public Function GetwhereNotClosed(cm As OBJ.CurrentMessage) As List(Of OBJ.MobileAppMessage)
        Dim v As MobileApp.AppStatusTypes = MobileApp.AppStatusTypes.Closed
        Dim VUP = 512
        Dim vx = 256

        With GetNewJoin
            ' Each test masks Status with one value and keeps the row only if that bit is clear;
            ' with mask 256, Status 300 gives 256 and is dropped, while Status 44 gives 0 and is
            ' kept.
            .Where(" ([Status] & " & v & ") <> " & v)
            .Where(" ([Status] & " & VUP & ") <> " & VUP)
            .Where(" ([Status] & " & vx & ") <> " & vx)
            .Where(prop.CurrentMessage_ID, cm.PrimaryKey)
            Return getListfromquery(.GetMe)
        End With
    End Function

    Public Sub UpdateOnManualclose(cm As OBJ.CurrentMessage)
        Dim v As MobileApp.AppStatusTypes = MobileApp.AppStatusTypes.Closed
        With GetNewJoin
            .AddUpdate(" [Status] = [Status] | " & v)
            .AddUpdate(" WinServAction = WinServAction | " & v)
            .Where(prop.CurrentMessage_ID, cm.PrimaryKey)
            performactionquery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub
    ''' <summary>
    ''' ORs the status flag into the given messages; a failure is returned in serr.
    ''' </summary>
    Public Sub UpdateMessageStatus(ids As List(Of Integer), status As MobileApp.AppStatusTypes, ByRef serr As String)
        Try
            With GetNewJoin
                .AddUpdate(" [Status] = [Status] | " & status)
                .WhereIn(prop.PrimaryKey, ids)
                performactionquery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
            End With
        Catch ex As Exception
            ' serr is assigned only on failure, so whatever value the caller passed in is still
            ' there after a successful call.
            serr = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Marks one handset reply handled: the flag goes into WinServAction, so
    ''' GetUnrepondedByMessageType does not return the row again.
    ''' </summary>
    Public Sub UpdateMessageStatus(mam As OBJ.MobileAppMessage, status As MobileApp.AppStatusTypes)
        ' CShort throws OverflowException if the combined value exceeds the Short range; only
        ' WinServAction is saved, so other changes on mam are not written.
        mam.WinServAction = CShort(mam.WinServAction Or CInt(status))
        SaveObjectOneProperty(mam, prop.WinServAction)
    End Sub
    Public Function SampleFunction() As List(Of OBJ.MobileAppMessage)
        Dim sqlj = GetNewJoin()
        With sqlj
            .OrderAscending(prop.PrimaryKey)
            Return GetListFromQuery(.GetMe)
        End With
    End Function

    Public Sub ClearMessagesbyUserid(nmuser As OBJ.NMUser, sid As Integer)
        Dim sqlj = GetNewJoin()
        With sqlj
            .Where(prop.NMUser_Parent, nmuser)
            .Where(prop.ServiceDevice_ID, sid)
        End With
        performactionquery(sqlj, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)

    End Sub

    Public Function GetUnrepondedByMessageType(mt As MobileApp.AppStatusTypes) As List(Of OBJ.MobileAppMessage)
        Dim msgtype As Integer = mt
        ' A row matches when every bit of mt is set in Status but not every bit is set in
        ' WinServAction; with mt 4, Status 6 and WinServAction 0 match, and once WinServAction
        ' becomes 4 the row no longer does.
        Dim mscol = "([Status] & " & msgtype & ") = " & msgtype & " and (WinServAction & " & msgtype & ") <> " & msgtype

        Dim sqlj = GetNewJoin
        With sqlj
            .Where(mscol)

            Return GetListFromQuery(.GetMe)
        End With
    End Function

    Public Function GetUnRepliedMessages() As Hashtable

        With GetNewJoin

            ' This matches Status through the property filter rather than a bit test, so a row
            ' whose Status has another flag ORed in may stop matching.
            .Where(prop.Status, AppStatusTypes.OrgMessage)
            Return GetHashTableFromQuery(.GetMe)
        End With
    End Function

End Class
End Namespace
