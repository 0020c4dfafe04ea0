' Login form that also serves as the program's entry point. Main runs the default instance, whose
' parameterless constructor marks it as the startup login. A successful login then opens frmMain,
' and closing the form stops the background message and user-list getters. The access-level
' constructor builds a modal instance used by UserAuthorised, which leaves that startup flag
' False. On load the form starts a file client parent and acts as its IGrandParent, shutting it
' down again on close.
Imports NMDAL2.Reporting
Imports SQLLib
Imports System.ComponentModel

Imports NMApp
Imports NMApp.AppLogging

Imports DORMERIX.DORMERIX2
Imports NMDAL2
Imports DebugSettings
Imports CR.General
Imports PelroLia.RegService
Imports PelroLia.ParentApps


Public Class frmServerLogin

    Implements PelroLia.FileClient.IGrandParent

    ''' <summary>
    ''' True only for the instance built at startup; it gates opening frmMain and stopping the
    ''' shared getters on close.
    ''' </summary>
    Private bStartup As Boolean = False
    Private Const LOGSOURCE As String = "frmServerLogin"

    <System.STAThread()>
    Public Shared Sub Main()
        Application.Run(My.Forms.frmServerLogin)
    End Sub


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        bStartup = True
        ' Add any initialization after the InitializeComponent() call.
        MyBase._minLevel = NMApp.AccessLevels.SuperUser '70 = superuser level
    End Sub

    Public Sub New(ByVal minLevel As NMApp.AccessLevels)
        MyBase.New(minLevel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Any failure reported by the base login shows its message and then ends the whole application
    ''' through End.
    ''' </summary>
    Public Overrides Sub Handlefail(ByVal preamble As String, ByVal ex As Exception)

        MsgBox(preamble + " " + ex.Message)
        End

    End Sub

    Public Overrides Sub OnUserOK(ByVal us As DAL.OBJ.NMUser)
        MyBase.OnUserOK(us)

        If bStartup Then
            Dim myfmain As New frmMain(Me)
            myfmain.Show()
        End If

    End Sub


    ''' <summary>
    ''' A failed database connection test shows its error text, sets bshouldend so the caller can
    ''' end, and reports failure; a working connection returns True.
    ''' </summary>
    Protected Overrides Function InitConnectionFailHandler(ByRef bshouldend As Boolean) As Boolean

        Dim errs As String = ""
        If Not DAL.OBJ.NMUser.DB.TestConnection(errs) Then
            MsgBox(errs)
            bshouldend = True
            Return False
        End If


        Return True
    End Function


    ''' <summary>
    ''' Returns True only when the modal login dialog closes with OK; the Using block disposes the
    ''' form either way.
    ''' </summary>
    Public Shared Function UserAuthorised(ByVal accesslevel As NMApp.AccessLevels) As Boolean


        Using myf As New frmServerLogin(NMApp.AccessLevels.SuperUser)
        myf.ShowDialog()

        If myf.DialogResult = Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
        End Using

    End Function

    Private Sub frmServerLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DalnoRo.SaveFailureNotifier.Install()
        CheckCurrentVersion()
        ' A file client that cannot start is logged as severe, and the login carries on.
        Try
            StartFileClientParent()

        Catch ex As Exception
            AppLogger.Inst.Log(AppLogLevel.SEVERE, LOGSOURCE, "Upgrade file client failed to start: " + ex.Message, New String() {"Startup", "Software"}, ex.ToString, False)

        End Try
    End Sub

    Private Sub CheckCurrentVersion()

    End Sub

    Private Sub frmServerLogin_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If _fileClientParent IsNot Nothing Then

            ' Each shutdown step is wrapped by SafeShutdown.RunStep under its own step name.
            SafeShutdown.RunStep(LOGSOURCE, "FileClientParent",
                Sub()
                    _fileClientParent.ShutDownExternal()
                End Sub
                )

        End If

        If bStartup Then
            NMApp.AppLogging.SafeShutdown.RunStep(LOGSOURCE, "UserAvailableListGetter2", Sub() CalviLio.UserView.UserAvailableListGetter2.Inst.StopMe())
            NMApp.AppLogging.SafeShutdown.RunStep(LOGSOURCE, "CurrentMessageGetter3", Sub() NMLogic.Client.CurrentMessageGetter3.Inst.StopMe())
        End If

    End Sub

#Region "File Client"
    Private _fileClientParent As ShellParent

    ''' <summary>
    ''' Picks the parent for a main app client or an ordinary client. Init, with this form as the
    ''' grandparent, must come before ConnectandStart.
    ''' </summary>
    Private Sub StartFileClientParent()
        Dim reg As Registry = Registry.Inst
        _fileClientParent = ClientParent.GetApplicationApp(reg.IsMainAppClient)

        _fileClientParent.Init(Me, Nothing, Nothing)
        _fileClientParent.ConnectandStart()
    End Sub

    Public ReadOnly Property IsUpgraderApp As Boolean Implements PelroLia.FileClient.IGrandParent.IsUpgraderApp
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property ApplicationName As String Implements PelroLia.FileClient.IGrandParent.ApplicationName
        Get
            Return "SelbeNor"
        End Get
    End Property
    Public ReadOnly Property ServiceName As String Implements PelroLia.FileClient.IGrandParent.ServiceName
        Get
            Return "SelbeNor Service"
        End Get
    End Property
    Public Sub Shutdown(wasfromBelow As Boolean) Implements PelroLia.FileClient.IGrandParent.Shutdown

    End Sub
    Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements PelroLia.FileClient.IGrandParent.AfterFileDataReceived

    End Sub
    ''' <summary>
    ''' Ends the application once the file client reports its final shutdown.
    ''' </summary>
    Public Sub AfterFinalShutdown() Implements PelroLia.FileClient.IGrandParent.AfterFinalShutdown

        End

    End Sub

#End Region

End Class
