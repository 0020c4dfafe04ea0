' Treats SiteInfo as a single-row table. Reads take the row with the lowest primary key, and saves
' reuse that row's key so the base save targets it instead of receiving a fresh key. It also
' writes the ClearedToday column and reads the registration result with raw SQL.
Imports DORMERIX.Utilities
Namespace Serv
Public Class SiteInfoServices
    Inherits NMService(Of OBJ.SiteInfo)
    Private Shared _inst As SiteInfoServices

    Public Shared ReadOnly Property Inst() As SiteInfoServices
        Get
            If _inst Is Nothing Then
                _inst = New SiteInfoServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.SiteInfo.XProp
    Private Sub New()
        prop = OBJ.SiteInfo.Prop
    End Sub


    Public Function GetSiteInfo() As OBJ.SiteInfo
        ' Falls back to a new unsaved SiteInfo, so callers never receive Nothing.
        Dim si = Getfirst()
        If si IsNot Nothing Then
            Return si
        Else
            Return New OBJ.SiteInfo
        End If
    End Function

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

    End Sub

    Public Sub UpdateMemberClear(bcleared As Boolean)
        Dim dobj As New OBJ.SiteInfo
        Dim Q = dobj.SqlData
        ' No Where clause is added before the update query runs.
        Q.AddUpdate(prop.ClearedToday, bcleared)
        Me.PerformActionQuery(dobj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.UpdateData)
    End Sub

    Public Function Getfirst() As OBJ.SiteInfo
        Dim dobj As New OBJ.SiteInfo
        Dim q = dobj.SqlData
        ' Top(1) with ascending key order selects the lowest-keyed row. GetSiteInfo treats a
        ' Nothing result as an empty table.
        q.Top(1)
        q.OrderAscending(prop.PrimaryKey)
        Return GetOne(dobj.SqlData)
    End Function

    Public Overrides Function SaveObject(obj As OBJ.SiteInfo) As Boolean
        Dim so = Getfirst()
        If so IsNot Nothing Then
            ' For example, if the stored row has key 7, a new SiteInfo passed in is saved with key
            ' 7.
            obj.PrimaryKey = so.PrimaryKey
        End If
        Return MyBase.SaveObject(obj)
    End Function

    Public Function GetLatestRegistrationresult() As NMApp.RegistrationResult
        Try
            ' Selects only the RegistrationResult column, with no ordering, and reads the first
            ' row returned.
            Dim sql As String = " Select " & prop.RegistrationResult &
                                " From SiteInfos"
            Dim dt = GetDataTableFromsql(sql)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                ' A database null yields 0. No table, no rows or any exception yields 1, because
                ' the empty Catch falls through to the final Return.
                If dt.Rows(0)(0) IsNot DBNull.Value Then
                    Return dt.Rows(0)(0)
                Else
                    Return 0
                End If
            End If

        Catch ex As Exception

        End Try
        Return 1
    End Function

End Class
End Namespace
