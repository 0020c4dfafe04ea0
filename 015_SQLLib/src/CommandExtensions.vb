' Turns a SqlCommand into plain SQL text for printing to the console. GetsqlRaw replaces each
' parameter name in the command text with a literal that GetValuestring builds from the
' parameter's value.
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

Module CommandExtensions
    <Extension()>
    Public Sub Print(cmd As SqlCommand)
        Console.WriteLine(GetsqlRaw(cmd))
    End Sub

    <Extension()>
    Public Function GetsqlRaw(cmd As SqlCommand) As String
        Dim str As String = cmd.CommandText
        For Each param As SqlParameter In cmd.Parameters

            ' The lookahead stops one name from matching the start of a longer one. With @id=5,
            ' "a=@id AND b=@id2" becomes "a=5 AND b=@id2". Because the replacement is a lambda, a
            ' $ in a value is kept as a literal character.
            str = Regex.Replace(str, Regex.Escape(param.ParameterName) & "(?![\w@#$])", Function(m) GetValuestring(param))

        Next
        Return str
    End Function
    ''' <summary>
    ''' Dates become quoted text with millisecond precision. Strings are wrapped in single quotes,
    ''' Booleans become 1 or 0, and other values use ToString.
    ''' </summary>
    Private Function GetValuestring(param As SqlParameter) As String
        If param.Value Is Nothing Then
            Return ""
        End If

        If param.Value.GetType Is GetType(DateTime) Then
            Return "'" & SQLDate(param.Value) & "'"
        ElseIf param.Value.GetType Is GetType(String) Then
            Return "'" & param.Value & "'"
        ElseIf param.Value.GetType Is GetType(Boolean) Then
            If param.Value Then
                Return 1
            Else
                Return 0
            End If
        Else
            Return param.Value.ToString
        End If
    End Function
    Private Function SQLDate(sdate As Date) As String
        Return Format(sdate, "yyyy-MM-dd HH:mm:ss.fff")
    End Function
End Module
