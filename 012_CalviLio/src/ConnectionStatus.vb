' Shows the shared connection state from GarlaNoErrorHandler.Inst in a status bar item. It picks a
' red, yellow or green flag image, builds a readable caption from the status name, and refreshes
' the ribbon status bar so the change appears.
Imports System.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports SQLLib.Serv
Imports SQLLib.Serv.Errors

Public Class ConnectionStatus
    Public Shared Sub SetconStatus(ByVal barConStatus As BarStaticItem, ByVal RibbonStatusBar1 As RibbonStatusBar, ByVal _32_Flag_Red As Image, _32_Flag_Yellow As Image, _32_Flag_Green As Image)

        Select Case GarlaNoErrorHandler.Inst.ConStatus
            Case Errors.ConnectionStatus.SQL_Service_Not_Running
                barConStatus.Glyph = _32_Flag_Red
            Case Errors.ConnectionStatus.Connected_WithErrors
                barConStatus.Glyph = _32_Flag_Yellow
            Case Errors.ConnectionStatus.Connection_Ok
                barConStatus.Glyph = _32_Flag_Green
            ' Any other status also shows the green flag, the same as a good connection.
            Case Else
                barConStatus.Glyph = _32_Flag_Green
        End Select

        ' Underscores in the enum name become spaces, so Connection_Ok reads "Connection Ok".
        Dim s As String = GarlaNoErrorHandler.Inst.ConStatus.ToString.Replace("_", " ")

        If (GarlaNoErrorHandler.Inst.ConStatus = Errors.ConnectionStatus.Connected_WithErrors) Then
            s = s & " " & GarlaNoErrorHandler.Inst.LastErrorMessage
            ' Once the last error text is appended, a caption longer than 210 characters is cut to
            ' its first 209.
            If (s.Length > 210) Then
                s = s.Substring(0, 209)
            End If
        End If

        barConStatus.Caption = s
        RibbonStatusBar1.Refresh()

    End Sub


End Class
