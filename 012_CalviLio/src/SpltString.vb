''' <summary>
''' Holds the string given to the constructor and returns it either unchanged or as the Asc codes of
''' its characters.
''' </summary>
Public Class SpltString

    Private _str As String
    Public Sub New(str As String)
        _str = str
    End Sub

    Public ReadOnly Property StringValue() As String
        Get
            Return _str
        End Get
    End Property

    ''' <summary>
    ''' Returns space-separated Asc codes, for example "AB" gives "65 66". An empty string gives "".
    ''' </summary>
    Public ReadOnly Property ByteValues() As String
        Get
            Dim n As Integer = _str.Length
            Dim st As String = ""
            For i As Integer = 0 To n - 1
                If i = 0 Then
                    ' The first code is written without a separator, so the spaces fall only
                    ' between codes, never at the ends.
                    st = Asc(_str(i))
                Else
                    st &= " " & Asc(_str(i))
                End If
            Next i
            Return st
        End Get
    End Property
End Class
