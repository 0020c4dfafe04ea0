Imports CompAPI.Database.ListBuilders
Imports CompAPI.Database.LogicObjects
Imports System.Data.SqlClient
Imports CompAPI.Database.Connection

Namespace Database.ListBuilders
''' <summary>
''' Non-generic base that holds NOTFOUND, so callers can compare against it without naming a type
''' argument.
''' </summary>
Friend Class ListBuilder
    Friend Const NOTFOUND = "Not Found"
End Class
''' <summary>
''' t must have a parameterless constructor. The Myobject prototype is used only to get the field
''' list and the table name.
''' </summary>
Friend MustInherit Class ListBuilder(Of t As {ISelectlogicObject, New})
    Inherits ListBuilder
    Protected Myobject As t = New t

    Protected Overridable Function getselects() As String
        Return "SELECT " & Myobject.GetFields
    End Function
    Protected Overridable Function GetWhereandorder(whereobj As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' Runs SELECT fields FROM the type's table plus the subclass clause, and creates a fresh t for
    ''' each row, which fills itself from the reader. serr is set only on zero rows (NOTFOUND), on
    ''' an exception (its message) or when the connection is closed, so callers should start it as
    ''' "". The list is always returned and may be partial if reading fails midway.
    ''' </summary>
    Public Function GetObjects(ByRef serr As String, Optional whereobj As Object = Nothing) As List(Of t)
        Dim cn = ConnnectionService.GetNewsqlconOpen()
        Dim myComand As New SqlCommand()

        Dim sql = "SELECT " & Myobject.GetFields & " FROM [SelbeNor].[dbo].[" & Myobject.Tablename & "] "
        sql = sql & GetWhereandorder(whereobj)

        myComand.CommandText = sql
        myComand.Connection = cn
        Dim lst As New List(Of t)

        If cn.State = ConnectionState.Open Then
            ' Disposing the connection here closes it once the rows have been read or an error has
            ' been caught.
            Using cn
                Dim MyReader As SqlClient.SqlDataReader
                Try
                    ' The raw SQL text is used only for debug output. CommandText was set earlier,
                    ' so reassigning sql here does not change the query.
                    sql = GetsqlRaw(myComand)
                    Debug.Print(sql)
                    MyReader = myComand.ExecuteReader()
                    Using (MyReader)
                        Dim obj As t
                        While MyReader.Read
                            obj = New t()
                            obj.SetObjectVals(MyReader)
                            lst.Add(obj)
                        End While
                    End Using
                    If lst.Count = 0 Then
                        serr = NOTFOUND
                    End If
                Catch ex As Exception
                    serr = ex.Message
                End Try
            End Using
        Else
            serr = "Not Connected"
        End If
        Return lst
    End Function

End Class
End Namespace
