' Keeps one process-wide settings object backed by a key under HKEY_LOCAL_MACHINE. Each
' application group gets a named binary value there: SaveLastReceivedData writes a ByteAppender
' buffer to it, ClearData empties it, and GetLastReceived reads it back, reporting failures
' through its ByRef string instead of throwing. AddGroupName records groups as "AG_"-prefixed
' subkeys.
Imports Microsoft.Win32
Imports System.IO
Imports cr.Bytes

Public Class Reg
  Inherits CodeEx.Reg.RegLm
  Private Shared _inst As Reg
  Public Shared ReadOnly Property Inst() As Reg
    Get
      If _inst Is Nothing Then _inst = New Reg
      Return _inst
    End Get
  End Property

  Private Sub New()
    ReadAll()
  End Sub

  Protected Overrides ReadOnly Property RegPath() As String
    Get
      Return "SOFTWARE\\PrirobexUpgrader"
    End Get
  End Property

  Public Property UpgraderSettingsPath As String = ""
  Public Property SiteName As String


  Protected Overrides ReadOnly Property EncryptedProperties() As String()
    Get
      Return {}
    End Get
  End Property

  Public ReadOnly Property Directorypath() As String
    Get
      ' CreateDirectory does nothing if the folder already exists. With the default empty
      ' UpgraderSettingsPath, this resolves to a relative Logfiles folder.
      Dim dr = Path.Combine(Me.UpgraderSettingsPath, "Logfiles")
      Directory.CreateDirectory(dr)
      Return dr
    End Get
  End Property

  Public ReadOnly Property RegistrationlogPath() As String
    Get
      Dim dr = Path.Combine(Me.UpgraderSettingsPath, "Logfiles", "Registration")
      Directory.CreateDirectory(dr)
      Return dr
    End Get
  End Property


  Public Function GetLastReceived(Applicationgroup As String, ByRef serr As String) As Byte()
    Try
      Using regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath)
        ' A missing value or non-binary data gives Nothing. A missing key makes regkey Nothing,
        ' and the resulting exception lands in the Catch.
        Dim b = TryCast(regkey.GetValue(Applicationgroup), Byte())
        Return b
      End Using
    Catch ex As Exception
      serr = "GetLastReceived from reg " & ex.Message
      Return Nothing
    End Try
  End Function

  Public Sub ClearData(Applicationgroup As String)
    Using regkey As RegistryKey = Registry.LocalMachine.CreateSubKey(RegPath)
      ' Writes a zero-length value rather than deleting it, so a later GetLastReceived returns an
      ' empty array, not Nothing.
      regkey.SetValue(Applicationgroup, New Byte() {})
    End Using
  End Sub

  Public Sub SaveLastReceivedData(Applicationgroup As String, ba As ByteAppender)
    Using regkey As RegistryKey = Registry.LocalMachine.CreateSubKey(RegPath)
      regkey.SetValue(Applicationgroup, ba.Buff)
    End Using
  End Sub
  Public Sub AddGroupName(appgroup As Registration.ApplicationGroups)
    ' There is no Try here: if the key does not exist yet, regkey is Nothing and this throws.
    ' CashTrax gives the subkey AG_CashTrax.
    Using regkey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath, True)
      Using subkey As RegistryKey = regkey.CreateSubKey("AG_" & appgroup.ToString)
      End Using
    End Using
  End Sub


End Class
