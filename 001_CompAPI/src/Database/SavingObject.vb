' Serves as the base for objects written as a single parameterized INSERT. A subclass supplies
' column/value pairs through GetNamevalues, and UpdateCommand turns them into SQL text with one
' @-parameter per column, in the same order. Namevalue replaces Nothing and DBNull with a typed
' default, so no parameter is sent as NULL. Insertpk decides whether the statement also returns
' the new identity, which Saveobject then reads.
Namespace Database
    Namespace LogicObjects
        Friend MustInherit Class SavingObject
            Inherits LogicObject
            Implements IPKlongObject

            Friend Class Namevalue
                Public Property ColName As String
                Public Property value As Object
                Private _objType As objType = objType.dbString
                Public Sub New(colName As String, value As Object, objType As objType)
                    Me.ColName = colName
                    Me.value = value
                    _objType = objType
                End Sub
                Friend ReadOnly Property IsNull As Boolean
                ''' <summary>
                ''' These defaults mirror GetDbvalue's null substitutes, so a missing value written
                ''' here reads back as the same default.
                ''' </summary>
                Private Function GetDefault()
                    If _objType = objType.dbString Then
                        Return ""
                    ElseIf _objType = objType.dbBool Then
                        Return False
                    ElseIf _objType = objType.dbnumeric Then
                        Return 0
                    ElseIf _objType = objType.dbdate Then
                        Return #1/1/1900#
                    Else
                        Return 0
                    End If
                End Function
                Friend Sub AddTocommand(cmd As SqlClient.SqlCommand)
                    If value Is Nothing Then
                        ' SqlParameter infers the database type from the value given, here the
                        ' typed default.
                        cmd.Parameters.Add(New SqlClient.SqlParameter(ParamName, GetDefault))
                    ElseIf value Is DBNull.Value Then
                        cmd.Parameters.Add(New SqlClient.SqlParameter(ParamName, GetDefault))
                    Else
                        cmd.Parameters.Add(New SqlClient.SqlParameter(ParamName, value))
                    End If
                End Sub
                Friend ReadOnly Property ParamName As String
                    Get
                        Return "@" & ColName
                    End Get
                End Property
            End Class
            Public MustOverride Property ID As Long Implements IPKlongObject.ID
            Protected MustOverride Function GetNamevalues() As List(Of Namevalue)
            Friend Function UpdateCommand(cmd As SqlClient.SqlCommand) As SqlClient.SqlCommand
                Dim NameValues As List(Of Namevalue) = GetNamevalues()
                Dim sqlstr As String = "Insert Into " & Tablename & "("
                ' ind only decides whether a comma goes before a name, and it is reset before the
                ' second loop.
                Dim ind As Integer = 0
                For Each nv In NameValues
                    If ind > 0 Then
                        sqlstr = sqlstr & ","
                    End If
                    sqlstr = sqlstr & nv.ColName
                    ind = ind + 1
                Next
                sqlstr = sqlstr & ")"
                ind = 0
                sqlstr = sqlstr & " Values("
                For Each nv In NameValues
                    If ind > 0 Then
                        sqlstr = sqlstr & ","
                    End If
                    sqlstr = sqlstr & nv.ParamName
                    ind = ind + 1
                Next
                sqlstr = sqlstr & ")"
                If Insertpk = False Then
                    sqlstr = sqlstr & " ; SELECT SCOPE_IDENTITY();"
                End If
                cmd.CommandText = sqlstr
                For Each nv In NameValues
                    nv.AddTocommand(cmd)
                Next
                Return cmd
            End Function

            ''' <summary>
            ''' Defaults to False, meaning the database generates the key and Saveobject reads it
            ''' back.
            ''' </summary>
            Public Overridable ReadOnly Property Insertpk As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Namespace
End Namespace
