Namespace AppLogging
    ''' <summary>
    ''' One line of the application log, as the log viewer's grid shows it.
    ''' </summary>
    Public Class AppLogEntry
        Public Property LoggedAt As Date
        Public Property Level As AppLogLevel
        Public Property Source As String = ""
        Public Property Tags As New List(Of String)
        Public Property Message As String = ""
        Public Property Detail As String
        ''' <summary>
        ''' Line number in its daily file; orders entries logged in the same millisecond.
        ''' </summary>
        Public Property FileIndex As Integer

        Public ReadOnly Property LevelString As String
            Get
                Return GetLevelName(Level)
            End Get
        End Property

        Public ReadOnly Property TagsDisplay As String
            Get
                Return String.Join(", ", Tags)
            End Get
        End Property

        Public ReadOnly Property LevelColour As Color
            Get
                Select Case Level
                    Case AppLogLevel.Error : Return Color.FromArgb(255, 205, 205)
                    Case AppLogLevel.Warning : Return Color.FromArgb(255, 235, 180)
                    Case AppLogLevel.Debug, AppLogLevel.Verbose : Return Color.FromArgb(235, 235, 235)
                    Case AppLogLevel.Background : Return Color.FromArgb(220, 230, 240)
                    Case Else : Return Color.White
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The level's first name: the other names of a level share its value, so ToString may give
        ''' any of them.
        ''' </summary>
        Public Shared Function GetLevelName(level As AppLogLevel) As String
            Select Case level
                Case AppLogLevel.Error : Return "Error"
                Case AppLogLevel.Warning : Return "Warning"
                Case AppLogLevel.Info : Return "Info"
                Case AppLogLevel.Debug : Return "Debug"
                Case AppLogLevel.Verbose : Return "Verbose"
                Case AppLogLevel.Background : Return "Background"
                Case Else : Return CInt(level).ToString()
            End Select
        End Function
    End Class
End Namespace
