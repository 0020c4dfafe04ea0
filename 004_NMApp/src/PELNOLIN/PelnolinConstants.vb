' Converts between single-character codes and the FCEnum and DisPatch enums. Asc turns a character
' into its code, which is then cast to the enum, and Chr with a Byte turns an enum value back into
' a character. Each converter catches exceptions and returns a fallback. Casting does not check
' that the value is defined, so an unknown character comes back as an undefined enum value rather
' than the fallback.
Imports System
Namespace PELNOLIN
''' <summary>
''' Single-character function and dispatch codes. Case matters: "N" and "F" are upper case, the rest
''' lower case.
''' </summary>
Public Class PelnolinConstants
    Public Const Jackpot = "a"
    Public Const Drink = "r"
    Public Const Service = "e"
    Public Const Door = "o"
    Public Const Alarm = "l"
    Public Const Patron_arrival = "v"
    Public Const System_message = "m"
    Public Const Now_Dispatch = "N"
    Public Const Clear_Dispatch = "F"

    ''' <summary>
    ''' Only the first character is read, so "aXYZ" gives the same result as "a". An empty or
    ''' Nothing string fails on indexing and returns Ivalid_Code.
    ''' </summary>
    Public Shared Function GetFunctionCode(ByVal str As String) As FCEnum
        Try
            Return CType(Asc(str(0)), FCEnum)
        Catch ex As Exception
            Return FCEnum.Ivalid_Code
        End Try
    End Function

    Public Shared Function GetFunctionCode(ByVal chm As Char) As FCEnum
        Try
            Return CType(Asc(chm), FCEnum)
        Catch ex As Exception
            Return FCEnum.Ivalid_Code
        End Try
    End Function

    ''' <summary>
    ''' CByte throws for values outside 0 to 255, and the catch turns that into the character '0'.
    ''' </summary>
    Public Shared Function GetFunctionCodeChar(ByVal mfc As FCEnum) As Char
        Try
            Dim mbyte As Byte = CByte(mfc)
            Return Chr(mbyte)
        Catch ex As Exception
            Return "0"c
        End Try
    End Function

    Public Shared Function GetDispatchEnum(ByVal chm As Char) As DisPatch
        Try
            Return CType(Asc(chm), DisPatch)
        Catch ex As Exception
            Return PELNOLIN.DisPatch.Ivalid_Value
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first character. An empty or Nothing string fails on indexing and returns
    ''' Ivalid_Value.
    ''' </summary>
    Public Shared Function GetDispatchEnum(ByVal str As String) As DisPatch
        Try
            Return CType(Asc(str(0)), DisPatch)
        Catch ex As Exception
            Return DisPatch.Ivalid_Value
        End Try
    End Function

    ''' <summary>
    ''' As with GetFunctionCodeChar, a value outside the byte range gives '0'.
    ''' </summary>
    Public Shared Function GetDisPatchChar(ByVal DisPatch As DisPatch) As Char

        Try
            Dim mbyte As Byte = CByte(DisPatch)
            Return Chr(mbyte)
        Catch ex As Exception
            Return "0"c
        End Try
    End Function
End Class
End Namespace
