' Holds the settings for one messaging connection: host, two sets of credentials, a TLS flag,
' resources to ignore and a parent NMConnection. Password and AlternatePassword keep encrypted
' text. The Decryted pair decrypt and encrypt it through NMEncrypter. DeviceName, IPAddress and
' the port and timeout properties are stored on the parent connection, not here. IsServiceRunning
' chooses which credentials TestingUserName and TestingPassword return.
Imports DAL.Encryption
Namespace OBJ


Public Class IMSettings
    Inherits SQLLib.SqlObject
#Region "Class Properties"
    Public Shared Shadows ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "IMSettings"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "IMSettings_ID"
        End Get
    End Property
    Public Overridable Property HostName() As String
    Public Property AlternatePassword() As String = ""
    Public Property AlternateUserName() As String = ""
    Public Overridable Property UserName() As String
    Public Overridable Property Password() As String = ""
    Public Overridable Property AllowTLS() As Boolean
    Public Overridable Property NMConnection_Parent() As NMConnection
    Public Property ResourcesToIgnore As String = ""
    ''' <summary>
    ''' Public field not listed in XProp. It decides which credentials TestingUserName and
    ''' TestingPassword give.
    ''' </summary>
    Public IsServiceRunning As Boolean = False


    Public Shared ReadOnly Property DB() As Serv.IMSettingsSv
        Get
            Return Serv.IMSettingsSv.Inst
        End Get
    End Property

#End Region

#Region "Class Serializable Properties"
    ''' <summary>
    ''' Decrypts the stored AlternatePassword when read and encrypts when written, using a new
    ''' NMEncrypter each time. Clear text goes here, not to the raw property. DecrytedPassword below
    ''' does the same for Password.
    ''' </summary>
    Public Overridable Property DecrytedAlternatePassword() As String
        Get
            Dim g As New NMEncrypter
            Dim stringtoreturn = g.DecrypttoString(_AlternatePassword)
            Return stringtoreturn
        End Get
        Set(ByVal Value As String)
            Dim g As New NMEncrypter
            _AlternatePassword = g.EncryptAsString(value)
        End Set
    End Property


    Public Overridable Property DecrytedPassword() As String
        Get
            Dim g As New NMEncrypter
            Dim stringtoreturn = g.DecrypttoString(_Password)
            Return stringtoreturn
        End Get
        Set(ByVal Value As String)
            Dim g As New NMEncrypter
            _Password = g.EncryptAsString(value)
        End Set
    End Property
    ''' <summary>
    ''' This and the endpoint properties below read and write NMConnection_Parent, so it must be set
    ''' before they are used.
    ''' </summary>
    Public Overridable Property DeviceName() As String
        Get
            Return _NMConnection_Parent.DeviceName
        End Get
        Set(ByVal value As String)
            _NMConnection_Parent.DeviceName = value
        End Set
    End Property


    Public Overridable Property IPAddress() As String
        Get
            Return _NMConnection_Parent.IPAddress
        End Get
        Set(ByVal value As String)
            _NMConnection_Parent.IPAddress = value
        End Set
    End Property



    Public Overridable Property RemotePort() As Integer
        Get
            Return _NMConnection_Parent.RemotePort
        End Get
        Set(ByVal value As Integer)
            _NMConnection_Parent.RemotePort = value
        End Set
    End Property
    Public Overridable Property LocalPort() As Integer
        Get
            Return _NMConnection_Parent.LocalPort
        End Get
        Set(ByVal value As Integer)
            _NMConnection_Parent.LocalPort = value
        End Set
    End Property
    Public Overridable Property TimeOutMS() As Integer
        Get
            Return _NMConnection_Parent.TimeoutMS
        End Get
        Set(ByVal value As Integer)
            _NMConnection_Parent.TimeoutMS = value
        End Set
    End Property

    ''' <summary>
    ''' Splits on commas with no trimming. For example, "a, b" gives "a" and " b".
    ''' </summary>
    Public Function ResourceListToIgnore() As String()

        Return _ResourcesToIgnore.Split(",")

    End Function


    ''' <summary>
    ''' Joins the user and host as user@host. For example, UserName "alerts" and HostName "host1"
    ''' give "alerts@host1".
    ''' </summary>
    Public ReadOnly Property JIDshort As String
        Get
            Return _UserName & "@" & _HostName
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Returns the alternate user name when IsServiceRunning is True, otherwise the main one.
    ''' TestingPassword below makes the same choice and decrypts the password either way.
    ''' </summary>
    Public ReadOnly Property TestingUserName As String
        Get
            If IsServiceRunning Then
                Return _AlternateUserName
            Else
                Return _UserName
            End If
        End Get
    End Property


    Public ReadOnly Property TestingPassword As String
        Get
            If IsServiceRunning Then
                Return DecrytedAlternatePassword
            Else
                Return DecrytedPassword
            End If
        End Get
    End Property

    ''' <summary>
    ''' bIsTest alone chooses which user name is shown, and no password is included. IPAddress and
    ''' RemotePort are read from NMConnection_Parent, so it must be set.
    ''' </summary>
    Public ReadOnly Property Connectiondata(bIsTest As Boolean) As String
        Get
            Dim T As String = "Connecting to Host " & HostName
            T += " IP Address: " & IPAddress
            If bIsTest Then T += " UserName: " & AlternateUserName
            If Not bIsTest Then T += " UserName: " & UserName
            T += " RemotePort: " & RemotePort
            T += " Allow TLS: " & AllowTLS
            Return T
        End Get
    End Property
#Region "Class Serializable Properties"

    ''' <summary>
    ''' Column names. DecrytedPassword and the endpoint properties have no entries. Prop creates one
    ''' shared instance the first time it is read.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public HostName As String = "HostName"
        Public UserName As String = "UserName"
        Public Password As String = "Password"
        Public AllowTLS As String = "AllowTLS"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public ResourcesToIgnore As String = "ResourcesToIgnore"
        Public AlternateUserName As String = "AlternateUserName"
        Public AlternatePassword As String = "AlternatePassword"

    End Class

    Private Shared _Prop As XProp
#End Region
End Class

End Namespace
