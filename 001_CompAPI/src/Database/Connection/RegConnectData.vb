' Keeps machine-wide settings, the database connection details and the image and log folders, as
' values under one subkey of HKEY_LOCAL_MACHINE, one value per property. Each property getter and
' setter calls ReadFromReg or Write without a name, so CallerMemberName makes the property's own
' name the registry value name. Password works differently: it is written as encrypted bytes under
' a fixed value name and decrypted when read. TempRegData is an in-memory copy of the settings:
' GetTempdata fills it, and Save writes it back through a new instance.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports CompAPI.Database
Imports CompAPI.Encryption
Namespace Database.Connection
	Public Class RegConnectData 'These are machine settings and shouldd be the same for all triggers
		Implements IDBConnect
		''' <summary>
		''' VB does not escape backslashes, so this string holds them doubled exactly as written.
		''' </summary>
		Public Const RegPath As String = "SOFTWARE\\SelbeNor\\"
#Region "FacialRec"

		''' <summary>
		''' Appends the event id and the lower-cased file type to the folder, so a folder "C:\img",
		''' id 42 and type "JPG" give "C:\img\42.jpg".
		''' </summary>
		Public Function GetFacialRevImagepath(FREvent_ID As Long, filetype As String) As String
			Dim spath As String = FacialRecImagePath
			spath = spath & "\" & FREvent_ID & "." & LCase(filetype)
			Return spath
		End Function
		''' <summary>
		''' An empty file type falls back to png and sets serr; a non-empty type leaves serr
		''' untouched. Id 7 with type "" gives "&lt;ComplianceImagePath&gt;\7.png".
		''' </summary>
		Public Function GetImagepath(CompIncindent_ID As Long, filetype As String, ByRef serr As String) As String
			Dim spath As String = Me.ComplianceImagePath
			If filetype = "" Then
				filetype = "png"
				serr = "no file Type"
			End If
			spath = spath & "\" & CompIncindent_ID & "." & LCase(filetype)
			Return spath
		End Function
#End Region

		''' <summary>
		''' Renaming this or any property that relies on CallerMemberName changes which registry
		''' value it reads and writes.
		''' </summary>
		Public Property FacialRecHTTPImagePath As String
			Get
				Return ReadFromReg
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		Public Property FacialRecImagePath As String 'Where images are Stored
			Get
				Return ReadFromReg
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		Public Property ComplianceLogPath As String
			Get
				Return ReadFromReg
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		Public Property HTTPImagePath As String
			Get
				Return ReadFromReg()
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property

		Public Property ComplianceImagePath As String 'Where images are Stored
			Get
				Return ReadFromReg
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		''' <summary>
		''' Accepts a value stored either as a byte array, which is what the Password setter writes,
		''' or as a string, and decrypts both kinds; a missing value returns Nothing.
		''' </summary>
		Protected Overridable Function DecryptFromReg(KeyName As String) As String
			Dim pword = ReadFromReg(KeyName)
			Dim cr As New Encryption.NonSiteencrypter

			If pword IsNot Nothing Then
				If pword.GetType Is GetType(Byte()) Then
					Dim b = CType(pword, Byte())
					Return cr.DecryptBytestoString(b)
				Else
					Return cr.DecryptStringtoString(pword.ToString)
				End If
			Else
				Return Nothing
			End If
		End Function
		''' <summary>
		''' CreateSubKey opens the key for writing, creating it if needed; if that throws, the code
		''' falls back to a read-only open. The Using block disposes the key after the read.
		''' </summary>
		Protected Overridable Function ReadFromReg(<CallerMemberName> Optional keyname As String = Nothing) As Object
			Dim key As Microsoft.Win32.RegistryKey
			Try
				key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegPath)
			Catch ex As Exception
				key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegPath, False)
			End Try
			Using key
				Return key.GetValue(keyname)
			End Using
		End Function

		''' <summary>
		''' Always opens the key for writing. SetValue picks the registry value kind from the
		''' object's type, so strings are stored as text and byte arrays as binary.
		''' </summary>
		Public Sub Write(obj As Object, <CallerMemberName> Optional keyname As String = Nothing)
			Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegPath)
				key.SetValue(keyname, obj)
			End Using
		End Sub

		Public Overridable Property Database As String Implements IDBConnect.Database
			Get
				Return ReadFromReg()
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		''' <summary>
		''' Stored under "PasswordV8" rather than the property name, and round-trips through
		''' NonSiteencrypter in both directions.
		''' </summary>
		Public Property Password As String Implements IDBConnect.Password
			Get
				Return DecryptFromReg("PasswordV8")
			End Get
			Set(value As String)
				Write(GetEncryptedBytes(value), "PasswordV8")
			End Set
		End Property
		Protected Overridable Function GetEncryptedBytes(value As String) As Byte()
			Dim cr As New Encryption.NonSiteencrypter
			Return cr.EncryptAsBytes(value)
		End Function

		Public Property ServerName As String Implements IDBConnect.ServerName
			Get
				Return ReadFromReg()
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property

		Public Property UserId As String Implements IDBConnect.UserId
			Get
				Return ReadFromReg()
			End Get
			Set(value As String)
				Write(value)
			End Set
		End Property
		''' <summary>
		''' Plain auto-properties, so settings can be edited without touching the registry until
		''' Save is called.
		''' </summary>
		Public Class TempRegData
			Implements IDBConnect
			Public Property ComplianceImagePath As String
			Public Property Database As String Implements IDBConnect.Database
			Public Property Password As String Implements IDBConnect.Password
			Public Property ServerName As String Implements IDBConnect.ServerName
			Public Property UserId As String Implements IDBConnect.UserId
			Public Property FacialRecHTTPImagePath As String
			Public Property FacialRecImagePath As String 'Where images are Stored
			Public Property ComplianceLogPath As String
			Public Property HTTPImagePath As String
			''' <summary>
			''' Writes every setting, and Password is encrypted again by its setter;
			''' ComplianceLogPath is written only when it is set.
			''' </summary>
			Public Sub Save()
				Dim reg As New RegConnectData
				reg.UserId = Me.UserId
				reg.ServerName = Me.ServerName
				reg.Password = Me.Password
				reg.Database = Me.Database
				reg.ComplianceImagePath = Me.ComplianceImagePath
				reg.HTTPImagePath = Me.HTTPImagePath
				reg.FacialRecHTTPImagePath = FacialRecHTTPImagePath
				reg.FacialRecImagePath = FacialRecImagePath
				If Me.ComplianceLogPath IsNot Nothing Then reg.ComplianceLogPath = Me.ComplianceLogPath
			End Sub
		End Class
		''' <summary>
		''' Reads each registry value once, and Password comes back already decrypted.
		''' </summary>
		Public Function GetTempdata() As TempRegData
			Dim dat As New TempRegData

			dat.Database = Me.Database
			dat.Password = Me.Password
			dat.ServerName = Me.ServerName
			dat.UserId = Me.UserId
			dat.ComplianceImagePath = Me.ComplianceImagePath
			dat.HTTPImagePath = HTTPImagePath
			dat.FacialRecHTTPImagePath = FacialRecHTTPImagePath
			dat.FacialRecImagePath = FacialRecImagePath
			dat.ComplianceLogPath = Me.ComplianceLogPath
			Return dat
		End Function
	End Class

End Namespace
