Imports DORMERIX.Email
Imports NMApp
Imports GPI.Email

Namespace Messaging
    ''' <summary>
    ''' Inst returns a shared instance, but New is public, so separate instances can also be
    ''' created.
    ''' </summary>
    Public Class NMEmailBuilder
    Inherits DORMERIX.Email.EmailCreator
    Private Shared _inst As NMEmailBuilder
    ' Set during SendTestUsing to override settings without touching the DB
    ' (i.e. the edited settings take effect immediately).
    Private _overrideSettings As ALTEVIA.Email.IEmailserverSettings
    Public Shared ReadOnly Property Inst As NMEmailBuilder
        Get
            If _inst Is Nothing Then
                _inst = New NMEmailBuilder
            End If
            Return _inst
        End Get
    End Property

    Public Sub New()
        MyBase.New(ResolveSettings())
    End Sub

    ''' <summary>
    ''' Report settings take precedence, then any stored row. The result is Nothing when neither
    ''' exists.
    ''' </summary>
    Private Shared Function ResolveSettings() As DAL.OBJ.EmailSetting
        Dim v As DAL.OBJ.EmailSetting = DAL.OBJ.EmailSetting.DB.GetEmailReportsettings()
        If v Is Nothing Then
            ' Fall back to any stored row so the settings in the DB are still used.
            v = DAL.OBJ.EmailSetting.DB.GetOne()
        End If
        Return v
    End Function

    ''' <summary>
    ''' Re-resolves settings immediately before each send.
    ''' Picks up any change saved without restarting the service.
    ''' </summary>
    Protected Overrides Sub OnBeforeSend()
        ' Errors are swallowed so a failed lookup keeps the previous settings and the send still
        ' goes ahead.
        Try
            ' A specific override (used by SendTestUsing) takes priority over
            ' the stored settings.
            Dim s As ALTEVIA.Email.IEmailserverSettings = _overrideSettings
            If s Is Nothing Then s = ResolveSettings()
            If s IsNot Nothing Then MyBase.SetSettings(s)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sends a test email using <paramref name="settings"/> directly (not from
    ''' the DB).
    ''' </summary>
    Public Function SendTestUsing(settings As ALTEVIA.Email.IEmailserverSettings,
                                  sitename As String,
                                  destination As String,
                                  ByRef serr As String,
                                  Optional testfooter As String = "") As Boolean
        ' Cleared in Finally, so later sends use the stored settings again even if SendTest
        ' throws.
        _overrideSettings = settings
        Try
            Return MyBase.SendTest(sitename, destination, serr, "", testfooter)
        Finally
            _overrideSettings = Nothing
        End Try
    End Function
End Class
End Namespace
