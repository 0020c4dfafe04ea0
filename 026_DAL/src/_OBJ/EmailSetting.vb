' Holds one e-mail server configuration row (table EmailSettings, key EmailSetting_ID) and exposes
' it through two e-mail server interfaces, so one object can be handed to either messaging layer.
' Server, user name, port, sender address and SMTP type are plain fields. The password is kept
' only in its encrypted form: DecryptedPassword encrypts on write and decrypts on read.
' WithIdAnd_SSL and the second SMP type are both derived from the single stored SmptType.
' GetMessageTypeSettingsFromMe copies the server fields into a new object marked as a message-type
' setting, and persistence goes through the shared EmailSettingSv instance returned by DB.
Imports NMApp


Imports System.ComponentModel.DataAnnotations
Imports NMApp.Messaging
Imports NMApp.Misc



Imports GPI

Imports SQLLib
Namespace OBJ
    Public Class EmailSetting : Inherits SqlObject : Implements NMApp.Messaging.IEmailserverDetails, GPI.Email.IEmailserverSettings
        ''' <summary>
        ''' Created on the first read of Prop and then shared by every EmailSetting.
        ''' </summary>
        Private Shared _Prop As XProp
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property


        Public Sub New()

        End Sub

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "EmailSettings"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "EmailSetting_ID"
            End Get
        End Property

        Protected _NMConnection_Parent As NMConnection
        Public Overridable Property NMConnection_Parent() As NMConnection
            Get
                Return Me._NMConnection_Parent
            End Get
            Set(ByVal value As NMConnection)
                ' The value must not be Nothing, because the setter writes ConnectionType and
                ' Target on it at once. Any connection assigned here is therefore stamped as an
                ' e-mail server connection.
                Me._NMConnection_Parent = value
                _NMConnection_Parent.ConnectionType = ConnectionType.EMAIL_SERVER
                _NMConnection_Parent.Target = ConnectionTargets.EMAIL_SERVER
            End Set
        End Property


        ''' <summary>
        ''' New objects start as Ours_from_NM. GetMessageTypeSettingsFromMe is what produces
        ''' Nm_MessageTypes objects.
        ''' </summary>
        Private _SettingType As EmailSettingType = EmailSettingType.Ours_from_NM
        Public Property SettingType As EmailSettingType
            Get
                Return _SettingType
            End Get
            Set(value As EmailSettingType)
                _SettingType = value
            End Set

        End Property


        Protected _SMTPServer As String
        Public Overridable Property SMTPServer() As String Implements NMApp.Messaging.IEmailserverDetails.SMTPServer, GPI.Email.IEmailserverSettings.SMTPServer
            Get
                Return Me._SMTPServer
            End Get
            Set(ByVal value As String)
                Me._SMTPServer = value

            End Set
        End Property

        Protected _SMTPUserName As String
        Public Overridable Property SMTPUserName() As String Implements NMApp.Messaging.IEmailserverDetails.SMTPUserName, GPI.Email.IEmailserverSettings.SMTPUserName
            Get
                Return Me._SMTPUserName
            End Get
            Set(ByVal value As String)
                Me._SMTPUserName = value


            End Set
        End Property

        ''' <summary>
        ''' Plain-text view of _Password. Each set encrypts through a new NMEncrypter and stores the
        ''' result, and each get decrypts whatever _Password currently holds.
        ''' </summary>
        Public Property DecryptedPassword As String Implements NMApp.Messaging.IEmailserverDetails.DecryptedPassword, GPI.Email.IEmailserverSettings.DecryptedPassword
            Set(value As String)
                Dim nme As New Encryption.NMEncrypter
                Me._Password = nme.EncryptAsString(value)


            End Set
            Get
                Dim nme As New Encryption.NMEncrypter
                Return nme.DecrypttoString(_Password)
            End Get
        End Property

        Protected _Password As String = ""
        ''' <summary>
        ''' Exposes the stored encrypted text unchanged. Values assigned here must already be
        ''' encrypted, since DecryptedPassword decrypts whatever this holds.
        ''' </summary>
        Public Overridable Property Password() As String
            Get
                Return Me._Password
            End Get
            Set(ByVal value As String)
                Me._Password = value


            End Set
        End Property


        ''' <summary>
        ''' Starts at -1 until a port is assigned.
        ''' </summary>
        Protected _prt As Integer = -1
        Public Overridable Property SMPTPort() As Integer Implements NMApp.Messaging.IEmailserverDetails.SMPTPort, GPI.Email.IEmailserverSettings.SMPTPort
            Get
                Return Me._prt
            End Get
            Set(ByVal value As Integer)
                Me._prt = value

            End Set
        End Property

        ''' <summary>
        ''' The same setting as SmptType, as the base library's e-mail sender reads it (the values are equal).
        ''' </summary>
        Private ReadOnly Property ServerSMPType As GPI.Email.SMPTType Implements GPI.Email.IEmailserverSettings.SMPType
            Get
                Return CInt(_SmptType)
            End Get
        End Property
        Protected _SmptType As SMPTType
        Public Overridable Property SmptType() As SMPTType Implements IEmailserverDetails.SMPType
            Get
                Return Me._SmptType
            End Get
            Set(ByVal value As SMPTType)
                Me._SmptType = value

            End Set

        End Property

        Private _AddressFrom As String
        Public Property AddressFrom As String Implements IEmailserverDetails.AddressFrom, GPI.Email.IEmailserverSettings.AddressFrom
            Get
                Return _AddressFrom
            End Get
            Set(value As String)
                _AddressFrom = value
            End Set
        End Property

        Public Property WithIdAnd_SSL As Boolean Implements IEmailserverDetails.WithIdAnd_SSL, GPI.Email.IEmailserverSettings.WithIdAnd_SSL
            Get
                ' Derived, not stored: true only when SmptType is WithID_SSL. The SSL choice is
                ' changed through SmptType, and the setter below keeps nothing.
                Return SmptType = SMPTType.WithID_SSL
            End Get
            Set(value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Shared service instance used to load and save EmailSetting rows.
        ''' </summary>
        Public Shared ReadOnly Property DB As DAL.Serv.EmailSettingSv
            Get
                Return Serv.EmailSettingSv.Inst
            End Get
        End Property


        ''' <summary>
        ''' Builds a new object tagged Nm_MessageTypes with this server's connection fields. The
        ''' primary key and NMConnection_Parent are not copied. The result is typed Object, so
        ''' callers cast it back to EmailSetting.
        ''' </summary>
        Public Function GetMessageTypeSettingsFromMe() As Object
            Dim es As New EmailSetting
            es._SettingType = EmailSettingType.Nm_MessageTypes
            es._SMTPServer = _SMTPServer
            es._SMTPUserName = _SMTPUserName
            ' Copies the encrypted text as is, so DecryptedPassword on the copy returns the same
            ' plain password.
            es._Password = _Password ' requires decryption
            es._prt = _prt
            es._SmptType = _SmptType
            es._AddressFrom = _AddressFrom
            Return es


        End Function

        ''' <summary>
        ''' Name constants for this class's properties, each equal to the property's own name, for
        ''' code that refers to a property by string.
        ''' </summary>
        Public Class XProp : Inherits PropListBase
            Public SMTPServer As String = "SMTPServer"
            Public SMTPUserName As String = "SMTPUserName"
            Public Password As String = "Password"
            Public SMPTPort As String = "SMPTPort"
            Public SmptType As String = "SmptType"
            Public AddressFrom As String = "AddressFrom"
            Public NMConnection_Parent As String = "NMConnection_Parent"
            Public SettingType As String = "SettingType"
        End Class
    End Class

End Namespace
