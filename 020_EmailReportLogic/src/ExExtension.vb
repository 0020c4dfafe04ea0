Imports NMDAL2

Module ExExtension
    <System.Runtime.CompilerServices.Extension()>
    Public Function Getfullinfo(ex As Exception) As String
        Dim str = ex.Message
        ' Only the first inner exception's message is added, not any deeper ones; parts are joined
        ' by single spaces.
        If ex.InnerException IsNot Nothing Then
            str = str & " " & ex.InnerException.Message
        End If
        If ex.TargetSite IsNot Nothing Then
            str = str & " " & ex.TargetSite.Name
        End If

        Return str
    End Function
End Module
