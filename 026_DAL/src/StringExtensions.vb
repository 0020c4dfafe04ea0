Module StringExtensions
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetNullorvalue(ByVal astring As String)
        If String.IsNullOrEmpty(astring) Then
            GetNullorvalue = "Null"
        Else
            GetNullorvalue = astring
        End If
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetStartorfirstword(ByVal astring As String, len As String)
        'either gets the first word in the string or the first x chars, whichever is smaller.
        'If no words it will truncated to an x char string.
        Dim dblindex = astring.IndexOf(" ")
        If dblindex > -1 Then
            ' Only the first space counts, even when later words are shorter.
            If dblindex < len Then
                Return astring.Substring(0, dblindex)
            Else 'the first word is longer than len so truncate it
                If len < astring.Length Then
                    Return astring.Substring(0, len)
                End If
                Return astring
            End If
        Else 'no words so truncate it if too long
            If len < astring.Length Then
                Return astring.Substring(0, len)
            End If
            Return astring
        End If


    End Function

    ''' <summary>
    ''' Gets a substring from a string tht is between the  characters chrfrom and crto respectivly
    ''' </summary>
    ''' <param name="aString">The string to be searched</param>
    ''' <param name="chrfrom">The start char</param>
    ''' <param name="chrto">The end char</param>
    ''' <param name="blastCharFrom">Get the last instance of the from char, defaults to false</param>
    ''' <returns>A substring from aString</returns>
    ''' <remarks>Will return an empty string if not found</remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function FindBetween(aString As String, chrfrom As Char, chrto As Char, Optional blastCharFrom As Boolean = False) As String
        'this function will get the substring from starting between the first chrfrom  and the next chrto chars
        'so "oops['value' is a bug]" will return 'value"
        'If no chars are found then an empty string is returned
        Dim intFrom As Integer
        If blastCharFrom Then
            intFrom = aString.LastIndexOf(chrfrom)
        Else
            intFrom = aString.IndexOf(chrfrom)
        End If
        ' lastindexof will get the char index from the last occurence of the char so
        'if the string is "oops['value' is [a bug]" then lastindexof '[' will return the substring starting at 
        'the second "[" eg "[a bug]"
        If intFrom > -1 Then  ' found one
            ' Searching for chrto starts after chrfrom, so "[]" returns "" just as a missing char
            ' does.
            intFrom += 1
            aString = aString.Substring(intFrom, aString.Length - intFrom) 'cuts it from the first occurence
            intFrom = aString.IndexOf(chrto) 'finds the end of the section
            If intFrom > -1 Then 'if it has the end char
                Return aString.Substring(0, intFrom) 'return ths substring
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Gets the last substring of the string derived from splitting with the character chr
    ''' </summary>
    ''' <param name="aString">The inpout string</param>
    ''' <param name="chr">The character used to delimit the string</param>
    ''' <returns>The substring after the last occurence of chr</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Function GetLastSplit(aString As String, Optional chr As Char = "."c) As String
        ' Splits the string with the delimiting character and just returns 
        'The last instance of a split. Will return the original string if no instances of chr occur
        Dim strarray = aString.Split(chr)
        ' Split always returns at least one element. For "a.b.c" the result is "c", and a trailing
        ' delimiter, as in "file.", gives "".
        GetLastSplit = strarray(strarray.Length - 1)

    End Function

    ''' <summary>
    ''' A fast function to check to see if the last len chars of two strings  are the same
    ''' </summary>
    ''' <param name="aString">the first string</param>
    ''' <param name="comareobj">the second string</param>
    ''' <param name="len">the maximum number of chars to compare</param>
    ''' <returns>True if the strings are the same, allowing for shorter strings</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Function ComparelastPart(aString As String, comareobj As String, len As Integer) As Boolean
        If aString = comareobj Then
            Return True
        End If

        ' For "abcdef", "xxdef" and 3, "def" is compared with "def" and the result is True.
        If comareobj.Length < len Then
            ' When comareobj is shorter than len, the whole of comareobj is compared. If aString
            ' is shorter still, the result is False.
            len = comareobj.Length
            If aString.Length < len Then Return False
        Else
            If aString.Length < len Then
                Return False 'the object string is longer than the string so not the same
            End If
        End If
        Return aString.Substring(aString.Length - len) = comareobj.ToString.Substring(comareobj.Length - len)


    End Function
    ''' <summary>
    ''' Compares two ip addresses numerically, part by part as bytes
    ''' </summary>
    ''' <param name="aString">the first string</param>
    ''' <param name="comareobj">the second string</param>
    ''' <returns>Returns true if the strings are numerically the same</returns>
    ''' <remarks>If one address has more parts than the other then it returns false.</remarks>
    <System.Runtime.CompilerServices.Extension()>
    Function IsIPEqual(aString As String, comareobj As String) As Boolean
        ' Nothing on either side gives False, even when both sides are Nothing.
        If comareobj Is Nothing Then Return False
        If aString Is Nothing Then Return False

        Dim origarray = aString.Split("."c)
        Dim comparray = comareobj.Split("."c)
        Dim val1 As Byte
        Dim val2 As Byte
        Dim intct As Integer
        If origarray.Length = comparray.Length Then
            For Each it In (origarray)
                ' Each part is compared as a Byte, so "1.02.3" equals "1.2.3". Identical strings
                ' with a part that is empty, non-numeric or over 255 still give False.
                If Byte.TryParse(it, val1) Then
                    If Byte.TryParse(comparray(intct), val2) Then
                        If val2 <> val1 Then Return False
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
                intct += 1
            Next
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' One CSV cell: Nothing gives an empty cell, and a value holding a comma, quote, CR or LF is
    ''' quoted with its quotes doubled.
    ''' </summary>
    Public Function CsvField(ByVal s As String) As String
        If s Is Nothing Then Return ""
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return s
        Return """" & s.Replace("""", """""") & """"
    End Function

    Sub test()
        Dim astring = "PLAYER'S CHOICE CLASS (1.CF002)"
        Dim asb = astring.FindBetween("("c, ")"c)



    End Sub

End Module
