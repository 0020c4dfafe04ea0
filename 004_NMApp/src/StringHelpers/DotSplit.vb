' Small string-splitting helpers. StringSplit splits on one character and names the pieces, and
' DotSplit, CommaSplit, SpaceSplit and BackSlashSplit fix that character. SubSplit cuts at the
' first match of a substring, and WordSplit breaks text into words at spaces, parentheses and
' carriage returns. TwoSplit cuts at the first occurrence of a separator that each subclass
' supplies through SplitWord. SplitBy then word-splits both halves with WordSplit.SplitWords, and
' SplitAs and SplitEquals choose " As " and " = ". StringF holds prefix and truncation helpers.
Imports NMApp.StringHelpers

Namespace StringHelpers
Public Class StringSplit
    Public Text As String
    Public Sarr() As String

    ''' <summary>
    ''' String.Split keeps empty pieces, so "a..b" on '.' gives "a", "" and "b". A null str throws
    ''' here.
    ''' </summary>
    Public Sub New(str As String, del As Char)
        Text = str
        Sarr = str.Split(del)
    End Sub
    ''' <summary>
    ''' Split returns at least one element, so First and Last work even without a delimiter; both
    ''' are then the whole text. Second and Third give "" when the piece is missing.
    ''' </summary>
    Public ReadOnly Property First As String
        Get
            Return Sarr(0)
        End Get
    End Property

    Public ReadOnly Property Last As String
        Get
            Return Sarr(Sarr.Length - 1)
        End Get
    End Property
    Public ReadOnly Property Second As String
        Get
            If Sarr.Length > 1 Then
                Return Sarr(1)
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property Third As String
        Get
            If Sarr.Length > 2 Then
                Return Sarr(2)
            Else
                Return ""
            End If
        End Get
    End Property

End Class
Public Class DotSplit
    Inherits StringSplit
    Public Sub New(str As String)
        MyBase.New(str, "."c)

    End Sub

End Class
Public Class CommaSplit
    Inherits StringSplit
    Public Sub New(str As String)
        MyBase.New(str, ","c)

    End Sub

End Class
Public Class SpaceSplit
    Inherits StringSplit
    Public Sub New(str As String)
        MyBase.New(str, " "c)

    End Sub

End Class
Public Class BackSlashSplit
    Inherits StringSplit
    Public Sub New(str As String)
        MyBase.New(str, "\"c)

    End Sub

End Class
''' <summary>
''' For "key=val" and "=", Beforetext is "key" and Aftertext is "=val", which keeps the match. A
''' match at index 0 leaves Beforetext Nothing, and no match leaves both Nothing with IndexOf -1.
''' </summary>
Public Class SubSplit
    Public text, Beforetext, Aftertext As String
    Public IndexOf As Integer
    Public Sub New(text As String, sfind As String)
        Me.text = text
        IndexOf = text.IndexOf(sfind)
        If IndexOf > 0 Then
            Beforetext = text.Substring(0, IndexOf)
        End If
        If IndexOf >= 0 Then
            Aftertext = text.Substring(IndexOf, text.Length - IndexOf)
        End If
    End Sub

End Class

''' <summary>
''' Runs of separators yield no empty words, so "Sub Foo(x As Integer)" gives Sub, Foo, x, As and
''' Integer.
''' </summary>
Public Class WordSplit
    Public Text As String
    Public Words As New List(Of String)
    Public Sub New(text As String)
        Me.Text = text
        Dim chr As Char
        Dim word As String = ""
        For n = 0 To text.Length - 1
            chr = text(n)
            If (chr = " " Or chr = "(" Or chr = ")" Or chr = vbCr Or chr = " "c) Then
                If word <> "" Then
                    Words.Add(word)
                    word = ""
                End If
            Else
                word &= chr
            End If
        Next
        ' Flushes the last word, which has no trailing separator.
        If word <> "" Then
            Words.Add(word)
        End If

    End Sub
    ''' <summary>
    ''' Needs at least one word. Empty or all-separator text leaves Words empty, and First or Last
    ''' then fail with an out-of-range index.
    ''' </summary>
    Public ReadOnly Property First As String
        Get
            Return Words(0)
        End Get
    End Property

    Public ReadOnly Property Last As String
        Get
            Return Words(Words.Count - 1)
        End Get
    End Property
    Public ReadOnly Property Second As String
        Get
            If Words.Count > 1 Then
                Return Words(1)
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property Third As String
        Get
            If Words.Count > 2 Then
                Return Words(2)
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs the same scan as the constructor, as a shared function, so SplitBy can reuse it without
    ''' a WordSplit instance.
    ''' </summary>
    Shared Function SplitWords(text As String) As List(Of String)
        Dim chr As Char
        Dim word As String = ""
        Dim words As New List(Of String)
        For n = 0 To text.Length - 1
            chr = text(n)
            If (chr = " " Or chr = "(" Or chr = ")" Or chr = vbCr Or chr = " "c) Then
                If word <> "" Then
                    words.Add(word)
                    word = ""
                End If
            Else
                word &= chr
            End If
        Next
        If word <> "" Then
            words.Add(word)
            word = ""
        End If
        Return words
    End Function
End Class
Public MustInherit Class TwoSplit
    Public Befortext As String = ""
    Public Aftertext As String = ""
    Public text As String
    Protected _sw As String = " As "
    Protected sindex As Integer
    Public MustOverride ReadOnly Property SplitWord As String

    Public Sub New(text As String)
        Me.text = text
        ' Calls the overridden SplitWord from the base constructor, before subclass fields are
        ' set. This works because SplitAs and SplitEquals return literals.
        _sw = Me.SplitWord
        sindex = text.IndexOf(_sw)
        If sindex > -1 Then
            ' Befortext keeps the separator's first character: "x As Integer" finds " As " at
            ' index 1, giving Befortext "x " and Aftertext "Integer". Without a match, Befortext
            ' is the whole text and Aftertext stays "".
            Befortext = text.Substring(0, sindex + 1)
            Aftertext = text.Substring(sindex + _sw.Length, text.Length - sindex - _sw.Length)
        Else
            Befortext = text
        End If
    End Sub

End Class
Public MustInherit Class SplitBy
    Inherits TwoSplit
    Public BeforeWords As New List(Of String)
    Public AfterWords As New List(Of String)
    Public Sub New(text As String)
        MyBase.New(text)
        ' The word lists are filled only on a match; without one they stay empty even though
        ' Befortext holds text.
        If sindex > -1 Then
            BeforeWords = WordSplit.SplitWords(Befortext)
            AfterWords = WordSplit.SplitWords(Aftertext)
        End If
    End Sub
    Public ReadOnly Property AfterCount As Integer
        Get
            Return AfterWords.Count
        End Get
    End Property
    ''' <summary>
    ''' Counts back from the separator: for "Dim x As Integer", FirstBefore is "x" and SecondBefore
    ''' is "Dim". With too few words, both return Nothing rather than "".
    ''' </summary>
    Public ReadOnly Property SecondBefore As String
        Get
            If BeforeWords.Count > 1 Then
                Return BeforeWords(BeforeWords.Count - 2)
            End If
        End Get
    End Property
    Public ReadOnly Property FirstBefore As String
        Get
            If BeforeWords.Count > 0 Then
                Return BeforeWords(BeforeWords.Count - 1)
            End If
        End Get
    End Property

    Public ReadOnly Property FirstAfter As String
        Get
            If AfterWords.Count > 0 Then
                Return AfterWords(0)
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property LastAfter As String
        Get
            If AfterWords.Count > 0 Then
                Return AfterWords(AfterWords.Count - 1)
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property SecondAfter As String
        Get
            If AfterWords.Count > 1 Then
                Return AfterWords(1)
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property ThirdAfter As String
        Get
            If AfterWords.Count > 2 Then
                Return AfterWords(2)
            Else
                Return ""
            End If
        End Get
    End Property


End Class
Public Class SplitAs
    Inherits SplitBy

    Public Sub New(text As String)
        MyBase.New(text)

    End Sub

    Public Overrides ReadOnly Property SplitWord As String

        Get
            Return " As "
        End Get
    End Property
End Class
''' <summary>
''' Derives from TwoSplit directly, so it has no word lists; "a = b" gives Befortext "a " and
''' Aftertext "b".
''' </summary>
Public Class SplitEquals
    Inherits TwoSplit

    Public Sub New(text As String)
        MyBase.New(text)

    End Sub

    Public Overrides ReadOnly Property SplitWord As String

        Get
            Return " = "
        End Get
    End Property
End Class
Public Class StringF

    Shared Function StartWord(str As String, len As Integer) As String
        If str.Length >= len Then
            Return str.Substring(0, len)

        Else
            Return str

        End If

    End Function
    ''' <summary>
    ''' Truncates the last dot-separated piece, so "a.b.Name" with 3 gives "Nam".
    ''' </summary>
    Shared Function StartWordLastDot(str As String, len As Integer) As String
        Dim ds As New DotSplit(str)
        Dim l = ds.Last
        If l.Length >= len Then
            Return l.Substring(0, len)

        Else
            Return l
        End If

    End Function
    Shared Function AddBeforeTest(str As String, spre As String) As String
        If Not str.StartsWith(spre) Then
            Return spre & str
        Else
            Return str
        End If
    End Function
    ''' <summary>
    ''' Removes a single leading copy, so "xxa" with "x" gives "xa".
    ''' </summary>
    Shared Function RemoveatStart(str As String, spre As String) As String
        If str.StartsWith(spre) Then
            Return (str.Substring(spre.Length))
        Else
            Return str
        End If
    End Function

End Class
End Namespace
