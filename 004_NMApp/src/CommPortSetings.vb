' Holds serial-port settings with defaults of COM1, 9600 baud, 8 data bits, no handshake, no
' parity and one stop bit, and offers fixed choice lists of ports COM1–COM20 and data bits 4–8.
' Values come in through CopySettingstoMe, which also remembers the source as a child object. They
' go back out through the default indexer, which returns that child, or a new one of the requested
' type, after pushing the current values into it.
Imports TComSettings.CommPort
Public Class CommPortSetings
    Implements ICommPortSettings
    Private _settingsCchild As ICommPortSettings

    Public Shared Function GetPortList() As List(Of String)
        Dim plist As New List(Of String)
        For i As Integer = 1 To 20
            plist.Add("COM" & i)
        Next
        Return plist
    End Function

    Public Shared Function GetDataBits() As List(Of Integer)
        Dim ints As New List(Of Integer)
        For i As Integer = 4 To 8
            ints.Add(i)
        Next
        Return ints
    End Function


    Private _CPName As String = "COM1"

    Public Property CPName As String Implements ICommPortSettings.CPName
        Get
            Return _CPName
        End Get
        Set(value As String)
            _CPName = value
        End Set
    End Property

    Public Property BaudRate As Integer = 9600 Implements ICommPortSettings.BaudRate

    Public Property DataBits As Integer = 8 Implements ICommPortSettings.DataBits

    Public Property Handshake As CPHandshake = CPHandshake.None Implements ICommPortSettings.Handshake

    Public Property Parity As CPParity = CPParity.None Implements ICommPortSettings.Parity

    Public Property StopBits As CPStopBits = CPStopBits.One Implements ICommPortSettings.StopBits

    Public Sub CopySettingstoMe(settings As ICommPortSettings)
        ' Passing Nothing clears the remembered child, so the next indexer call creates a new one.
        _settingsCchild = settings
        If settings Is Nothing Then Exit Sub
        CPName = settings.CPName
        BaudRate = settings.BaudRate
        DataBits = settings.DataBits
        Handshake = settings.Handshake
        Parity = settings.Parity
        StopBits = settings.StopBits
    End Sub


    ''' <summary>
    ''' The type argument matters only when no child is held; it must have a public parameterless
    ''' constructor and implement ICommPortSettings. An existing child is returned with fresh values
    ''' whatever type is passed, and Nothing comes back when there is no child and the type is
    ''' Nothing.
    ''' </summary>
    Default Public ReadOnly Property GetChild(stype As Type) As ICommPortSettings
        Get
            If _settingsCchild Is Nothing Then
                If stype IsNot Nothing Then
                    _settingsCchild = Activator.CreateInstance(stype)
                    CopyFromMe(_settingsCchild)
                End If
            Else
                CopyFromMe(_settingsCchild)
            End If
            Return _settingsCchild
        End Get
    End Property

    Public Sub CopyFromMe(settings As ICommPortSettings)
        settings.CPName = CPName
        settings.BaudRate = BaudRate
        settings.DataBits = DataBits
        settings.Handshake = Handshake
        settings.Parity = Parity
        settings.StopBits = StopBits

    End Sub

End Class
