Imports System.Data.SqlClient

''' <summary>
''' Some sql command extensions for debugging
''' </summary>
Module CommandExtensions

    'prints the command text with the parameter values filled in to the debug window
    <System.Runtime.CompilerServices.Extension()>
    Public Sub Print(ByVal cmd As SqlCommand)
        Console.WriteLine(GetsqlRaw(cmd))
    End Sub

    'gets the command text with the parameter names replaced by their values
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetsqlRaw(ByVal cmd As SqlCommand) As String
        Dim strsql = cmd.CommandText
        For Each param As SqlParameter In cmd.Parameters
            ' Values are substituted in collection order by plain text replacement. A name that is
            ' a prefix of another name, like @p1 and @p10, also matches inside the longer one.
            strsql = strsql.Replace(param.ParameterName, GetValuestring(param))
        Next
        Return strsql
    End Function

    Private Function GetValuestring(ByVal param As SqlParameter) As String
        ' DBNull.Value is not Nothing, so it reaches the ToString branch and prints as empty text.
        If param.Value Is Nothing Then
            Return ""
        Else
            If param.Value.GetType Is GetType(Date) Then
                Return "'" & SQLDate(CDate(param.Value)) & "'"
            ElseIf param.Value.GetType Is GetType(String) Then
                Return CStr("'" & param.Value & "'")
            ElseIf param.Value.GetType Is GetType(Boolean) Then
                ' Booleans print as 1 or 0, matching SQL bit values.
                If CBool(param.Value) Then
                    Return CStr(1)
                Else
                    Return CStr(0)
                End If
            Else
                Return param.Value.ToString
            End If
        End If
    End Function

    Private Function SQLDate(ByVal sdate As Date) As String
        ' In a custom format, ":" takes the current culture's time separator.
        Return Format(sdate, "yyyy-MM-dd HH:mm:ss.fff")
    End Function

End Module
