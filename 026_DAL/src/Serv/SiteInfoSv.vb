' Service for the site information record, which the code treats as a single row. Getfirst picks
' the row with the lowest PrimaryKey, and both GetSiteInfo and SaveObject are built on it. Other
' members do a bulk update of ClearedToday and a raw read of the registration result.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

Public Class SiteInfoSv : Inherits NMService(Of SiteInfo)
    Private Shared [_inst] As SiteInfoSv
    Dim prop As SiteInfo.XProp = DAL.OBJ.SiteInfo.Prop

    Public Shared ReadOnly Property [Inst]() As SiteInfoSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SiteInfoSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ''' <summary>
    ''' Never returns Nothing. When the table is empty, a new unsaved SiteInfo is returned instead.
    ''' </summary>
    Function GetSiteInfo() As SiteInfo
        Dim rvl As SiteInfo = Getfirst()
        If Not rvl Is Nothing Then
            Return rvl
        Else
            Return New SiteInfo
        End If

    End Function
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc

    End Sub
    Public Sub UpdateMemberClear(bcleared As Boolean)
        Dim sq As New SiteInfo
        With sq.SqlData
            .AddUpdate(prop.ClearedToday, bcleared)
        End With
        PerformActionQuery(sq.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub
    ''' <summary>
    ''' Top(1) together with ascending key order selects the row with the smallest PrimaryKey.
    ''' </summary>
    Function Getfirst() As SiteInfo
        Dim sq As New SiteInfo
        With sq.SqlData
            .Top(1)
            .OrderAscending(prop.PrimaryKey)

            Return GetOne(sq.SqlData)
        End With
    End Function
    ''' <summary>
    ''' If a row already exists, its PrimaryKey is copied onto obj. The save then targets that row
    ''' instead of adding a second one, even if obj carried another key.
    ''' </summary>
    Overrides Function SaveObject(obj As SiteInfo) As Boolean

        'usually only one Site info per nm database
        Dim si As SiteInfo = Getfirst()
        If Not si Is Nothing Then
            obj.PrimaryKey = si.PrimaryKey
        End If

        Return MyBase.SaveObject(obj)
    End Function
    ''' <summary>
    ''' Reads column 0 of the first row. A DBNull value maps to unknown. A null table, no rows, or
    ''' any exception all end up returning ConnectionFailure.
    ''' </summary>
    Public Function GetLatestRegistrationresult() As NMApp.RegistrationResult
        Try
            Dim sql As String = " Select " & prop.RegistrationResult & " From SiteInfos"
            Dim dt As DataTable = MyBase.GetDataTableFromsql(sql)
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item(0) Is System.DBNull.Value Then
                        Return NMApp.RegistrationResult.unknown
                    Else
                        Return CType(dt.Rows(0).Item(0), NMApp.RegistrationResult)
                    End If

                End If

            End If


        Catch ex As Exception

        End Try
        Return NMApp.RegistrationResult.ConnectionFailure
    End Function
End Class
End Namespace
