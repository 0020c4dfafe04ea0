' A user control that shows the state of one Windows service on a DevExpress bar, with start and
' stop buttons and two buttons that open log files. The ServiceName setter points a
' ServiceController at the service, and refreshService reads its status, enables the matching
' button and writes the status text. Failures latch: after a refresh error, _refreshfail blocks
' further refreshes and both start and stop, and after a start error, _startfail stops refreshing.
' The log buttons are shown only while LogFormOpener is set, and they build paths from the logging
' writer, or from the info given to SetLoginfo when no writer is set.
Imports DebugSettings
Imports DevExpress.XtraBars
Public Class ServiceControl
  Private _sc As New System.ServiceProcess.ServiceController
  ''' <summary>
  ''' Set only when a refresh throws and never cleared here, so the error state lasts for the life
  ''' of the control.
  ''' </summary>
  Private _refreshfail As Boolean
  Private _loggingClass As DebugSettings.IDebugWriter
  ''' <summary>
  ''' Set when Start throws; from then on refreshService returns at once.
  ''' </summary>
  Private _startfail As Boolean
  Private _LogFormOpener As ILogFormOpener

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub
  Public ReadOnly Property Refreshfail() As Boolean
    Get
      Return _refreshfail
    End Get
  End Property
  Private _serviceName As String = ""
  Public Property ServiceName() As String
    Get
      Return _serviceName
    End Get
    Set(ByVal value As String)
      _serviceName = value
      Try
        _sc.ServiceName = value
      Catch ex As NotImplementedException
        ' No service manager here (Mono): the name is kept, and refreshService shows the service
        ' as not found.
      End Try
    End Set
  End Property
  Public Property LoggingClass() As IDebugWriter
    Get
      Return _loggingClass
    End Get
    Set(ByVal value As IDebugWriter)
      _loggingClass = value
    End Set
  End Property
  ''' <summary>
  ''' Refresh must run before Status is read so the value is current. Running enables only Stop,
  ''' Stopped enables only Start, and any other state, such as a pending one, disables both until
  ''' the next call.
  ''' </summary>
  Public Sub refreshService()

    Try
      If _startfail Then
        Exit Sub
      End If
      If Not _refreshfail Then
        _sc.Refresh()
        Select _sc.Status
          Case ServiceProcess.ServiceControllerStatus.Running
            sbStart.Enabled = False
            sbStop.Enabled = True
          Case ServiceProcess.ServiceControllerStatus.Stopped
            sbStop.Enabled = False
            sbStart.Enabled = True
          Case Else
            sbStop.Enabled = False
            sbStart.Enabled = False

        End Select
        barStatus.Text = _sc.DisplayName & " " & _sc.Status.ToString

      End If
    Catch e As Exception
      ' Any exception, such as an unknown service name, lands here; the status then shows the
      ' stored name followed by " not found ".
      _refreshfail = True
      sbStart.Enabled = False
      sbStop.Enabled = False
      barStatus.Text = ServiceName & " not found "
    End Try


  End Sub

  ''' <summary>
  ''' The image properties read the buttons' own images, so this block runs only when the start
  ''' button already has an image; the refresh then sets the buttons and the status text for the
  ''' first time.
  ''' </summary>
  Private Sub ServiceControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    If GreenFlag IsNot Nothing Then
      sbStart.ImageOptions.Image = GreenFlag
      sbStop.ImageOptions.Image = RedFlag
      BarOpenTodayLog.ImageOptions.Image = DocumentImage
      BarOpenAny.ImageOptions.Image = Document_SearchImage
    End If
    refreshService()
  End Sub

  ''' <summary>
  ''' Start is ignored after a refresh failure; a failed start disables both buttons and sets the
  ''' start-fail latch.
  ''' </summary>
  Private Sub sbStart_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles sbStart.ItemClick
    If Not _refreshfail Then
      Try
        _sc.Start()
      Catch ex As Exception
        sbStart.Enabled = False
        sbStop.Enabled = False
        _startfail = True
        barStatus.Text = ex.InnerException.Message
      End Try
    End If
  End Sub

  ''' <summary>
  ''' A failed stop only reports its message and leaves the buttons and latches unchanged.
  ''' </summary>
  Private Sub sbStop_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles sbStop.ItemClick
    If Not _refreshfail Then
      Try
        _sc.Stop()
      Catch ex As Exception
        barStatus.Text = ex.Message
      End Try
    End If


  End Sub

  Private Sub BarOpenTodayLog_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarOpenTodayLog.ItemClick
    If LogFormOpener IsNot Nothing Then
      If _loggingClass IsNot Nothing Then
        ' The path is the base path joined with the base file, then "_" and today's date in
        ' yyyy-MM-dd form; the writer branch always ends in ".txt", while the info branch uses its
        ' Extension.
        Dim spath As String = System.IO.Path.Combine(_loggingClass.BasePath, _loggingClass.BaseFile)
        spath = spath & "_" & Format(Now, "yyyy-MM-dd") & ".txt"
        LogFormOpener.OpenLoggingForm(spath, _loggingClass)
      Else
        If _LogInfo IsNot Nothing Then
          Dim spath As String = System.IO.Path.Combine(_LogInfo.BasePath, _LogInfo.BaseFile)
          spath = spath & "_" & Format(Now, "yyyy-MM-dd") & "." & _LogInfo.Extension
          If spath <> "" Then
            LogFormOpener.OpenLoggingForm(spath, Nothing)
          End If
        End If
      End If
    Else

    End If
  End Sub
  ''' <summary>
  ''' Setting this shows both log buttons, and setting Nothing hides them, so the buttons are
  ''' visible only when there is something to open the log.
  ''' </summary>
  Public Property LogFormOpener() As ILogFormOpener
    Get
      Return _LogFormOpener
    End Get
    Set(ByVal value As ILogFormOpener)
      _LogFormOpener = value
      If value Is Nothing Then
        BarOpenAny.Visibility = BarItemVisibility.Never
        BarOpenTodayLog.Visibility = BarItemVisibility.Never
      Else
        BarOpenAny.Visibility = BarItemVisibility.Always
        BarOpenTodayLog.Visibility = BarItemVisibility.Always

      End If
    End Set
  End Property
  Public Interface ILogFormOpener
    ''' <summary>
    ''' Receives the full file path and the writer, or Nothing when the path came from the logging
    ''' info.
    ''' </summary>
    Sub OpenLoggingForm(ByVal spath As String, loggingclass As IDebugWriter)
  End Interface
  Dim _LogInfo As DebugSettings.ILoggingInfo
  ''' <summary>
  ''' CType accepts Nothing, but any other object that does not implement ILoggingInfo throws here.
  ''' </summary>
  Sub SetLoginfo(li As Object)
    _LogInfo = CType(li, DebugSettings.ILoggingInfo)
  End Sub
  Private Sub BarOpenAny_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarOpenAny.ItemClick
    If LogFormOpener IsNot Nothing Then
      If _loggingClass IsNot Nothing Then
        ' The dialog starts in the log base path; if the user cancels, nothing is opened.
        Dim ofd As New OpenFileDialog
        ofd.InitialDirectory = _loggingClass.BasePath
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
          LogFormOpener.OpenLoggingForm(ofd.FileName, _loggingClass)
        End If


      Else
        If _LogInfo IsNot Nothing Then
          Dim ofd As New OpenFileDialog
          ofd.InitialDirectory = _LogInfo.BasePath
          If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            LogFormOpener.OpenLoggingForm(ofd.FileName, Nothing)
          End If
        End If
      End If
    Else

    End If
  End Sub

  Public Enum Icons
    Flag_Green
    Flag_Red
    Document_Red__1_
    Document_Search
  End Enum
  ''' <summary>
  ''' Maps each icon value to one button. Unlike the image properties, a Nothing image is assigned
  ''' too, which clears that button's image.
  ''' </summary>
  Public Sub AddImage(ico As Icons, image As Image)

    Select Case ico
      Case Icons.Flag_Green
        sbStart.ImageOptions.Image = image
      Case Icons.Flag_Red
        sbStop.ImageOptions.Image = image
      Case Icons.Document_Red__1_
        BarOpenTodayLog.ImageOptions.Image = image
      Case Icons.Document_Search
        BarOpenAny.ImageOptions.Image = image
    End Select


  End Sub
  ''' <summary>
  ''' Each image property reads and writes a button's image directly, and its setter ignores
  ''' Nothing, so the existing image stays.
  ''' </summary>
  Public Property GreenFlag As Image
    Get
      Return sbStart.ImageOptions.Image
    End Get
    Set(value As Image)
      If value IsNot Nothing Then
        sbStart.ImageOptions.Image = value
      End If
    End Set
  End Property
  Public Property RedFlag As Image
    Get
      Return sbStop.ImageOptions.Image

    End Get
    Set(value As Image)
      If value IsNot Nothing Then
        sbStop.ImageOptions.Image = value
      End If
    End Set
  End Property
  Public Property DocumentImage As Image
    Get
      Return BarOpenTodayLog.ImageOptions.Image

    End Get
    Set(value As Image)
      If value IsNot Nothing Then
        BarOpenTodayLog.ImageOptions.Image = value
      End If
    End Set
  End Property

  Public Property Document_SearchImage As Image
    Get
      Return BarOpenAny.ImageOptions.Image

    End Get
    Set(value As Image)
      If value IsNot Nothing Then
        BarOpenAny.ImageOptions.Image = value
      End If
    End Set
  End Property
End Class
