' Lazily created single service for CustomerDirect records keyed by a member id. AddUpdate looks a
' member up through ByMemberId, then either saves only the changed columns of the existing row or
' inserts a new one. The SaveObjectprops override runs the generated save command itself, so a
' newly inserted row receives its key.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient

Namespace Serv
Public Class CustomerDirectSv
    Inherits NMService(Of DAL.OBJ.CustomerDirect)

    Private Shared _inst As CustomerDirectSv

    Public Shared ReadOnly Property Inst() As CustomerDirectSv
        Get
            If _inst Is Nothing Then
                _inst = New CustomerDirectSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As CustomerDirect.XProp
    Private Sub New()
        prop = CustomerDirect.Prop
    End Sub

    ''' <summary>
    ''' Builds the save command from the object's SqlData, optionally limited to lstprop or
    ''' excluding excludeprop. Returns False when the connection cannot be opened, or when an
    ''' exception occurs while error handling is on.
    ''' </summary>
    Public Overrides Function SaveObjectprops(obj As CustomerDirect, Optional lstprop As IEnumerable(Of String) = Nothing, Optional excludeprop As String = "") As Boolean
        Try
            Using cmd As SqlCommand = obj.SqlData.GetSaveCmd(obj, lstprop, excludeprop)
                Using cn As SqlConnection = GetConnection()
                    If OpenConnection(cn) Then
                        Dim cmdtxt As String = cmd.GetsqlRaw
                        Debug.Print(cmdtxt)
                        cmd.Connection = cn
                        ' A PrimaryKey of 0 marks an unsaved object, so the scalar the command
                        ' returns becomes the new key; for an existing row the scalar is ignored.
                        If obj.PrimaryKey = 0 Then
                            obj.PrimaryKey = cmd.ExecuteScalar()
                        Else
                            cmd.ExecuteScalar()
                        End If
                        _eh.SqlExecutedOK()
                    Else
                        Return False
                    End If
                End Using
            End Using
            Return True

        Catch ex As Exception
            ' When ShouldHandleErrors is false, the exception is rethrown to the caller instead of
            ' being reported and turned into False.
            If ShouldHandleErrors() Then
                _eh.HandleException("CustomerdirectsvSaveObjectprops", ex, False)
            Else
                Throw ex
            End If
            Return False
        End Try
    End Function

    Public Function ByMemberId(Of t As {New, CustomerDirect})(memberid As String) As t
        Dim sqldata = GetNewJoin(Of CustomerDirect)()
        sqldata.Where(prop.MemberId, memberid)
        Return GetOne(sqldata.GetMe)

    End Function

    Public Function AddUpdate(memberid As String, fullname As String, Optional groupid As Integer = -1) As CustomerDirect
        Dim obj As CustomerDirect = ByMemberId(Of CustomerDirect)(memberid)
        If obj IsNot Nothing Then

            Dim lstprop As New List(Of String)
            If obj.FullName <> fullname Then
                obj.FullName = fullname
                lstprop.Add(prop.FullName)
            End If
            ' -1 means no group was given, so the stored group is left alone; AddUpdate("M1", "A")
            ' never touches MemberGroup_ID.
            If groupid <> -1 Then
                If obj.MemberGroup_ID <> groupid Then
                    obj.MemberGroup_ID = groupid
                    lstprop.Add(prop.MemberGroup_ID)
                End If
            End If
            ' Only changed columns are written, and nothing is saved when neither the name nor the
            ' group differs.
            If lstprop.Count > 0 Then SaveObjectWithPropertyList(obj, lstprop)

        Else
            obj = New CustomerDirect
            obj.MemberId = memberid
            obj.FullName = fullname
            If groupid <> -1 Then obj.MemberGroup_ID = groupid
            SaveObject(obj)

        End If
        Return obj
    End Function

End Class
End Namespace
