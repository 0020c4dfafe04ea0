Imports System.Globalization
''' <summary>
''' A group of extension functions for date types
''' </summary>
''' <remarks></remarks>
Module DateExtensions

    <System.Runtime.CompilerServices.Extension()>
    Public Function GetMidPoint(ByVal dt As Date, dtto As Date) As Date
        ' A negative span (dtto before dt) still gives the point halfway between. For 10:00 and
        ' 12:00 the result is 11:00.
        Dim dif As TimeSpan = dtto - dt
        Dim asp As TimeSpan


        ' Dividing gives a Double, and CLng rounds halves to even, so an odd tick count is off by
        ' at most one tick.
        asp = New TimeSpan(CLng(dif.Ticks / 2))
        GetMidPoint = dt + asp
    End Function
    'this function is for debugging to print the date value to the debug window
    <System.Runtime.CompilerServices.Extension()>
    Public Sub Print(ByVal dt As Date)
        Console.WriteLine(dt.ToString)
    End Sub
    '''''Convert a date to sql string
    <System.Runtime.CompilerServices.Extension()>
    Public Function SQLDate(ByVal dt As Date) As String
        ' Milliseconds here follow a colon. CommandExtensions.SQLDate puts them after a dot.
        Return dt.ToString("yyyy-MM-dd HH:mm:ss:fff")


    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function DevExpressLongDate(ByVal dt As Date) As String
        Return dt.ToString("dd/MM/yyyy HH:mm:ss")


    End Function

    '''''Convert a date to a long australian date string ie 22/05/2014 22:45:35
    <System.Runtime.CompilerServices.Extension()>
    Public Function AusLongDate(ByVal dt As Date) As String
        ' In custom formats "/" and ":" are replaced by the current culture's separators, so the
        ' output depends on the culture.
        Return dt.ToString("dd/MM/yyyy HH:mm:ss")


    End Function

    '''''Convert a date to an australian date string with AM/PM
    <System.Runtime.CompilerServices.Extension()>
    Public Function AusPMDate(ByVal dt As Date) As String
        Return dt.ToString("dd/MM/yyyy h:mm:ss tt")


    End Function

    ''''Convert a date to a long australian date string with milliseconds
    <System.Runtime.CompilerServices.Extension()>
    Public Function ExtraLongAusDate(ByVal sdate As Date) As String
        Return Format(sdate, "dd/MM/yyyy HH:mm:ss.fff")


    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ConvertAusLongDate(ByRef dt As Date, str As String) As Boolean
        ' The string must match this format exactly. The invariant culture makes "/" and ":"
        ' literal.
        ConvertAusLongDate = DateTime.TryParseExact(str, "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, dt)

    End Function

    '''''Return the time as a string in the form yyyy_MM_dd_HH
    <System.Runtime.CompilerServices.Extension()>
    Public Function FiledateHourTime(ByVal sdate As Date) As String

        ' Every time in the same hour maps to the same string.
        Return Format(sdate, "yyyy_MM_dd_HH")


    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function FiledateTimeFull(ByVal sdate As Date) As String

        Return Format(sdate, "yyyy_MM_dd_HH_mm_ss")


    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function FiledateTimeWithSeconds(ByVal sdate As Date) As String

        Return Format(sdate, "yyyy-MM-dd_HH_mm_ss")


    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function ConvertAusExtraLongDate(ByRef dt As Date, str As String) As Boolean
        ' A string without exactly three millisecond digits fails to parse.
        ConvertAusExtraLongDate = DateTime.TryParseExact(str, "dd/MM/yyyy HH:mm:ss.fff", CultureInfo.InvariantCulture, DateTimeStyles.None, dt)

    End Function

    ''''Convert a date to Short australian time ie 22:45:35
    <System.Runtime.CompilerServices.Extension()>
    Public Function AusShortTime(ByVal sdate As Date) As String
        Return Format(sdate, "HH:mm:ss")


    End Function

End Module
