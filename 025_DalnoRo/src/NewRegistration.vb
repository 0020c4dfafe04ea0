' Reads the site's stored registration bytes, decrypts them together with the site name, and turns
' the computed status into an IconMessage that carries an icon, display text and a red flag.
' NewRegistration is a lazily created singleton reached through Inst. Its Init does nothing, so
' ClientCheckRegistration can be called without it. Each IconMessage keeps only the status and the
' text, and works out its icon and red flag from the status whenever they are read.
Imports DalnoRo.RegApp
Imports NMLogic.WelleRex
Imports PelroLia.RegService
Imports UpgraderApp
Public Class NewRegistration
    Implements IRegistration

#Region "singlton"
    Private Shared _inst As NewRegistration
    Public Shared ReadOnly Property Inst As NewRegistration
        Get
            ' The instance is created on first access, and every later access returns that same
            ' instance.
            If _inst Is Nothing Then _inst = New NewRegistration
            Return _inst
        End Get
    End Property
#End Region
    Private _dict As New Dictionary(Of UpgraderApp.Registration.RegStatus, IconMessage)
    ''' <summary>
    ''' No setup is needed here because the mapping from status to icon lives in IconMessage.Icon.
    ''' </summary>
    Public Sub Init() Implements IRegistration.Init
    End Sub
    Public Function ClientCheckRegistration(bisstartup As Boolean) As IIconMessage Implements IRegistration.ClientCheckRegistration
        ' The status is computed against the current local time on every call, so the result can
        ' change over time while the stored data stays the same.
        With DAL.OBJ.SiteInfo.DB.GetSiteInfo
            Dim by = .SiteVals
            ' If the site has no stored bytes, no decryption is attempted and the result is
            ' NeverRegistered with fixed text.
            If Not by Is Nothing Then
                ' The site name from the same record is passed to the decryption along with the
                ' bytes.
                Dim t = ServerReply.Encryptedbase.DecryptapplicationBa(by, .SiteName)
                Dim res = t.GetRegStatus(Now)
                ' The display text comes from the decrypted object for the status it has just
                ' computed, so the text and the icon always describe the same status.
                Dim msg = t.GetDisplayString(res)
                Return New IconMessage(res, msg)
            Else
                Return New IconMessage(UpgraderApp.Registration.RegStatus.NeverRegistered, "Never Registered")

            End If
        End With
    End Function
    Public Class IconMessage
        Implements IIconMessage
        Private _status As UpgraderApp.Registration.RegStatus

        Public Sub New(status As UpgraderApp.Registration.RegStatus, message As String)
            _status = status
            Me.Message = message
        End Sub
        Public Property Message As String Implements IIconMessage.Message
        Public ReadOnly Property Icon As System.Drawing.Image Implements IIconMessage.Icon
            Get
                ' For example, Revoked and NeverRegistered both show Bank_Error, and any status
                ' not listed falls back to _Error.
                Select Case _status
                    Case UpgraderApp.Registration.RegStatus.InGracePeriod
                        Return My.Resources.Warning
                    Case UpgraderApp.Registration.RegStatus.Expired
                        Return My.Resources._Error
                    Case UpgraderApp.Registration.RegStatus.NeverRegistered, UpgraderApp.Registration.RegStatus.Revoked
                        Return My.Resources.Bank_Error
                    Case UpgraderApp.Registration.RegStatus.Registered
                        Return My.Resources.BlueTick
                    Case Else
                        Return My.Resources._Error
                End Select
            End Get
        End Property

        Public ReadOnly Property isred As Boolean Implements IIconMessage.isred
            Get
                ' Only Registered and InGracePeriod are not red. Every other status, including any
                ' added later, is red.
                Select Case _status
                    Case UpgraderApp.Registration.RegStatus.Registered
                        Return False
                    Case UpgraderApp.Registration.RegStatus.InGracePeriod
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
        End Property


    End Class
End Class
