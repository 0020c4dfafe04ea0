' One shared service for member setting records, with an unfiltered list query and a GetSettings
' lookup that tells an empty table apart from a failed load.
Imports SQLLib
Namespace Serv
Public Class MemberSettingServices
    Inherits NMService(Of OBJ.MemberSetting)
    'implement singleton
    Private Shared _inst As MemberSettingServices
    Private prop As OBJ.MemberSetting.lProp = OBJ.MemberSetting.Prop

    Public Shared ReadOnly Property Inst() As MemberSettingServices
        Get
            If _inst Is Nothing Then
                _inst = New MemberSettingServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of OBJ.MemberSetting)
        Dim ms As New OBJ.MemberSetting
        Dim sqlms = ms.SqlData

        Return GetListFromQuery(ms.SqlData)
    End Function
    ''' <summary>
    ''' Returns the first row. With no rows and errormessage still empty after GetListwithError, it
    ''' returns a new MemberSetting; with no rows and error text set, it returns Nothing, so callers
    ''' can tell a failed load from a missing row.
    ''' </summary>
    Public Function GetSettings() As OBJ.MemberSetting
        Dim ms As New OBJ.MemberSetting
        Dim sqlms = ms.SqlData
        Dim errormessage As String = ""


        Dim mss = GetListwithError(sqlms.GetMe, errormessage)
        If mss.Count > 0 Then
            Return mss(0)
        Else
            If errormessage = "" Then
                Return New OBJ.MemberSetting
            Else
                sqlms = Nothing
                ms = Nothing

                Return Nothing
            End If

        End If
    End Function
End Class
End Namespace
