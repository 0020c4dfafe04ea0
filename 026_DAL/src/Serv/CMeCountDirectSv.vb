Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib
Imports SQLLib.SqlObject

Namespace Serv

Public Class CMeCountDirectSv : Inherits NMService(Of CmeCountDirect)
    Private Shared [_inst] As CMeCountDirectSv
    Dim prop As DAL.OBJ.CmeCountDirect.XProp = DAL.OBJ.CmeCountDirect.Prop

    Public Shared ReadOnly Property [Inst]() As CMeCountDirectSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New CMeCountDirectSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' -1 means no key was given. Then counts from the last three minutes of local time are
    ''' returned. Otherwise only keys strictly above pk are returned, e.g. pk 500 gives 501 onward.
    ''' </summary>
    Public Function GetLastCounts(Optional pk As Integer = -1) As List(Of CmeCountDirect)  'get counts newer than pk (or last 3 minutes if no pk given )
        Dim cn As New CmeCountDirect
        Dim sq As JoinInfo = cn.SqlData
        sq.OrderAscending(prop.PrimaryKey)    ' gets them back into the correctorder
        If pk <> -1 Then
            sq.WhereGreater(prop.PrimaryKey, pk)
        Else ' get initial value from last 3 minutes
            Dim span As TimeSpan = New TimeSpan(0, 3, 0)
            ' DateTime.Now is local time, so curtime must be stored in local time for this window
            ' to match.
            Dim dtlast3 As DateTime = DateTime.Now - span
            sq.WhereGreaterorEqual(prop.curtime, dtlast3)
        End If

        Return MyBase.GetListFromQuery(sq.GetMe)
    End Function
    'get all counts from a list of devices.  Start and End Dates limit the time.
    Public Function GetReportCountsFromDevicePk(lstfapk As List(Of Integer), startdate As Date, endDate As Date) As List(Of CmeCountDirect)
        Dim cn As New CmeCountDirect
        Dim sq As JoinInfo = cn.SqlData
        sq.WhereIn(prop.CMeFlowArea_ID, lstfapk)
        sq.WhereGreaterorEqual(prop.curtime, startdate)
        sq.WhereLessorEqual(prop.curtime, endDate)

        sq.OrderAscending(prop.curtime)    ' gets them back into the correctorder

        Return MyBase.GetListFromQuery(sq.GetMe)
    End Function
End Class
End Namespace
