''' <summary>
''' Extension helpers that shorten a string, cut it before or after the first occurrence of a
''' character, take the text between two characters, compare string endings, and print to the
''' console. The functions share no state, and each works only on the string it is called on. When
''' the character is absent, RemoveUptoIncluding and FindBefore return the input unchanged, while
''' FindBetween returns an empty string.
''' </summary>
Module StringExtensions

    <System.Runtime.CompilerServices.Extension()> _
    Public Function SetMaxLen(ByVal aString As String, ByVal len As Integer) As String
        ' Truncates only when longer than len, so "abcdef" with len 3 gives "abc" and shorter
        ' strings come back as they are.
        If aString.Length > len Then
            Return aString.Substring(0, len)
        Else
            Return aString

        End If
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function RemoveUptoIncluding(ByVal aString As String, ByVal chrto As Char) As String
        Dim pos As Integer = aString.IndexOf(chrto)
        If pos > -1 Then
            ' Adding one drops the found character itself, so "a:b:c" with ':' gives "b:c".
            aString = aString.Substring(pos + 1)
        End If
        Return aString

    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FindBefore(ByVal aString As String, ByVal chrto As Char) As String
        Dim pos As Integer = aString.IndexOf(chrto)
        If pos > -1 Then
            aString = aString.Substring(0, pos)
        End If
        Return aString
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ComparelastPart(ByVal aString As String, comareobj As String, len As Integer) As Boolean
        ' Both strings need at least len characters; otherwise Substring would get a negative
        ' start, so the function returns False instead.
        If comareobj.Length < len Then
            Return False
        End If
        If aString.Length < len Then
            Return False
        End If
        ' Compares only the last len characters, so "abcXYZ" against "XYZ" with len 3 is True.
        Return (aString.Substring(aString.Length - len)) = comareobj.ToString.Substring(comareobj.Length - len)
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Print(ByVal aString As String)

        Console.WriteLine(aString)

    End Sub


    <System.Runtime.CompilerServices.Extension()> _
    Public Function FindBetween(ByVal aString As String, ByVal chrfrom As Char, ByVal chrto As Char) As String
        Dim pos As Integer = aString.IndexOf(chrfrom)
        If pos > -1 Then
            ' Starts the search for the closing character after the opening one, so "(1.CF002)" is
            ' searched from "1".
            pos = pos + 1
            aString = aString.Substring(pos, aString.Length - pos)
            pos = aString.IndexOf(chrto)
            If pos > -1 Then
                Return aString.Substring(0, pos)
            End If
        End If


        Return ""
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetStartorfirstword(ByVal astring As String, ByVal len As String) As Object
        Dim pos As Integer = astring.IndexOf(" ")
        If pos > -1 Then
            ' Returns the first word if it is shorter than len, otherwise the first len
            ' characters: "HELLO WORLD" gives "HELLO" with len 8 and "HEL" with len 3.
            If pos < len Then
                Return astring.Substring(0, pos)
            Else
                If len < astring.Length Then
                    Return astring.Substring(0, len)
                Else
                    Return astring
                End If
            End If
        Else
            If len < astring.Length Then

                Return astring.Substring(0, len)
            Else
                Return astring
            End If

        End If

    End Function

    ''' <summary>
    ''' Sample input; FindBetween returns "1.CF002" here.
    ''' </summary>
    Sub test()

        Dim astring As String = "PLAYER'S CHOICE CLASS (1.CF002)"
        Dim aval = FindBetween(astring, "("c, ")"c)
    End Sub
End Module
