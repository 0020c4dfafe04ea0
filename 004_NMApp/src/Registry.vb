' Holds application settings kept under a registry key and exposes them as properties, along with
' folder paths derived from the application directory and the log path. Registry is a lazily
' created shared instance whose constructor calls ReadAll. ClientRegistry adds client-only flags
' under the same key. Archiving, IServ and Net2Registry each map their own subkey. GetRegkey and
' EncryptedProperties override base members to map property names to value names and to list the
' values stored encrypted. Two nested helpers wrap a string in an object and split a string at a
' fixed length.
Imports ALTEVIA.Conversion
Imports CodeEx.Str
Public Class Registry
    Inherits CodeEx.Reg.RegLm
    Implements ALTEVIA.Connections.IDBConSQLSVName


    ''' <summary>
    ''' Created on the first read of Inst and reused after that. ClientRegistry keeps its own
    ''' separate field, so Registry.Inst and ClientRegistry.Inst are different objects.
    ''' </summary>
    Private Shared _inst As Registry
    Public Const PATH As String = "SOFTWARE\\" & "SelbeNor" & "\\"

    Public Shared ReadOnly Property Inst As Registry
        Get
            If _inst Is Nothing Then
                _inst = New Registry()

            End If
            Return _inst
        End Get
    End Property
    ''' <summary>
    ''' Field and auto-property initializers, such as the empty-string defaults and
    ''' SelbeNorRootPath, run after the base constructor and before this body. The values ReadAll
    ''' sets are therefore not overwritten by those defaults afterwards.
    ''' </summary>
    Public Sub New()
        ReadAll()
    End Sub

    Public Property FacialRecHTTPImagePath As String
    Public Property FacialRecImagePath As String
    Public Property ComplianceLogPath As String = ""
    Public Property HTTPImagePath As String
    Public Property ComplianceImagePath As String
    Public Overridable Property Database As String = "" Implements ALTEVIA.Connections.IDBConSQLSVName.Database

    Private _PasswordV8 As String = ""
    Public Property Password As String Implements ALTEVIA.Connections.IDBConSQLSVName.Password
        Get
            Return _PasswordV8
        End Get
        Set(value As String)
            _PasswordV8 = value
        End Set
    End Property
    ''' <summary>
    ''' The registry name of Password: stored encrypted under "PasswordV8", as EncryptedProperties
    ''' lists. Both properties hold the same value.
    ''' </summary>
    Public Property PasswordV8 As String
        Get
            Return _PasswordV8
        End Get
        Set(value As String)
            _PasswordV8 = value
        End Set
    End Property
    Public Property ServerName As String = "" Implements ALTEVIA.Connections.IDBConSQLSVName.ServerName
    Public Property DSN As String = ""
    Public Property User_Id As String = "" Implements ALTEVIA.Connections.IDBConSQLSVName.User_Id

    Public Property SoftwareRegistrationEmail As String = "licensing@vendor.example"
    Public Property ClientUpdateVersion As String
    Public Property VenueCount As Integer
    Public Property ShowClientLogin As Boolean
    Public Property IsMainAppClient As Boolean
    Public Property DebugService As Boolean
    Public Property DebugServer As Boolean
    Public Property DebugClient As Boolean
    Public Property SQLServiceName As String = "MSSQL$SQLEXPRESS" Implements ALTEVIA.Connections.IDBConSQLSVName.SQLServiceName
    Private _ArchiveData As Archiving
    Public ReadOnly Property ArchiveData As Archiving
        Get
            ' Binds to the shared Archiving instance on first read, so every Registry and
            ' ClientRegistry object returns the same Archiving settings.
            If _ArchiveData Is Nothing Then _ArchiveData = Archiving.Inst
            Return _ArchiveData
        End Get
    End Property


    ''' <summary>
    ''' Property SupendSvcStartIfNoSQL As Boolean, Server software only.
    '''stops service happening until SQL is available
    ''' </summary>
    Public Property SupendSvcStartIfNoSQL As Boolean

    Public Property AllServerNames As String = ""
    Public Property AllServerNamesList As List(Of StringWrapper)
        Get
            ' Reads through ReadOne rather than through the AllServerNames property, and falls
            ' back to the ServerName value when AllServerNames comes back empty. A list assigned
            ' through the setter below changes only the AllServerNames property.
            Dim sval As String = ReadOne("AllServerNames")
            If sval = "" Then
                sval = ReadOne("ServerName")
            End If
            ' Example: "srv1,srv2" gives two wrappers. An empty value still gives one wrapper
            ' holding "", because Split returns a single empty element.
            Dim arr = sval.Split(",")

            Dim ls As New List(Of StringWrapper)
            For Each s In arr
                ls.Add(New StringWrapper(s))
            Next
            Return ls
        End Get
        Set(value As List(Of StringWrapper))
            ' Joins the wrapper values with commas, so "srv1" and "srv2" give "srv1,srv2" and an
            ' empty list gives "". A value that contains a comma would be read back by the getter
            ' as two entries.
            Dim s1 As String = ""
            Dim icnt1 As Integer = 0
            For Each s As StringWrapper In value
                If icnt1 = 0 Then
                    s1 &= s.ValueString
                Else
                    s1 &= "," & s.ValueString
                End If
                icnt1 += 1
            Next
            AllServerNames = s1
        End Set
    End Property
    ''' <summary>
    ''' Creates each missing folder on the way to a file, treating the last segment as the file
    ''' name. Example: "C:\Logs\App\run.txt" seeds "C:", then ensures "C:\Logs" and "C:\Logs\App". A
    ''' path with no backslash creates nothing, and the first segment is never created itself.
    ''' </summary>
    Public Shared Sub CreateDirNeeded(sfilePath As String)
        Dim sa = sfilePath.Split("\")
        Dim s2 As String = ""
        For icnt1 As Integer = 0 To sa.Length - 2
            If icnt1 > 0 Then
                s2 &= "\" & sa(icnt1)
                If Not System.IO.Directory.Exists(s2) Then
                    System.IO.Directory.CreateDirectory(s2)
                End If
            Else
                s2 = sa(icnt1)
            End If

        Next
    End Sub
    Public Property ClientLocation As String

    ''' <summary>
    ''' With that default root, AppDirectory("Server") gives "C:\Apps\SelbeNor Server".
    ''' </summary>
    Public Function AppDirectory(apptype As String) As String

        Return SelbeNorRootPath & "\SelbeNor " & apptype
    End Function


    ''' <summary>
    ''' Maps a property name to its registry value name: User_Id is kept as "UserId", and
    ''' AllServerNamesList and Password get an empty name because their data is kept through
    ''' AllServerNames and PasswordV8.
    ''' </summary>
    Protected Overrides Function GetRegkey(sprop As String) As String
        If sprop = "User_Id" Then
            Return "UserId"
        ElseIf sprop = "AllServerNamesList" OrElse sprop = "Password" Then
            Return ""
        Else
            Return sprop
        End If
    End Function

    ''' <summary>
    ''' The default comes from the running application's folder, and AppDirectory builds on whatever
    ''' value this holds.
    ''' </summary>
    Public Property SelbeNorRootPath As String = getdefaultrootpath()

    ''' <summary>
    ''' Returns the parent of the application folder, e.g. "C:\Apps\SelbeNor Server" gives
    ''' "C:\Apps".
    ''' </summary>
    Private Function getdefaultrootpath() As String
        Dim s = My.Application.Info.DirectoryPath
        Dim sa = s.Split("\")
        Dim s2 As String = ""
        ' Stopping at Length - 2 drops the last segment, so a path with a single segment returns
        ' "".
        For icnt1 As Integer = 0 To sa.Length - 2
            If icnt1 = 0 Then
                s2 = sa(icnt1)
            Else
                s2 &= "\" & sa(icnt1)
            End If

        Next
        Return s2
    End Function
    Protected Overrides ReadOnly Property RegPath As String
        Get
            Return PATH
        End Get
    End Property

    Public Property ApplicationPath As String = My.Application.Info.DirectoryPath
    Public Property LogFilePath As String
    Public Property AppLogRetentionDays As Integer = 14
    Public Property DiagnosticStaleMinutes As Integer = 5
    Public Property MobileReminderNotifyMs As Integer = 5000
    Public Property MobileReminderVibrateMs As Integer = 1000
    Public Property MobileHiddenTiles As String = ""
    Public Property MobileLogoutPin As String = ""
    Public Property MobileMotdText As String = ""
    Public Property MobileMotdRevision As Integer = 0
    Public Property MobileLockedAlertScreen As Boolean
    Public Property RegFilePathV8 As String = ""
    ''' <summary>
    ''' Directory.CreateDirectory does nothing when the folder already exists, so each read only
    ''' makes sure the Data folder is present.
    ''' </summary>
    Public ReadOnly Property DataFilePath As String
        Get
            Dim s = ApplicationPath & "\Data"
            System.IO.Directory.CreateDirectory(s)
            Return s
        End Get
    End Property
    ''' <summary>
    ''' Like DataFilePath, each read creates the folder if it is missing.
    ''' </summary>
    Public ReadOnly Property CustomerIamgePath As String
        Get
            Dim s = ApplicationPath & "\CustomerIamges"
            System.IO.Directory.CreateDirectory(s)
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Unlike DataFilePath, this only builds the path and does not create the folder.
    ''' </summary>
    Public ReadOnly Property DocumentPath As String
        Get
            Return System.IO.Path.Combine(ApplicationPath, "Doc")
        End Get
    End Property
    Public ReadOnly Property TraceDataPath As String
        Get
            ' Path.Combine throws if LogFilePath is Nothing. The concatenating properties below
            ' instead return a rooted fragment such as "\Server" in that case.
            Return System.IO.Path.Combine(LogFilePath, "TraceData")
        End Get
    End Property
    Public ReadOnly Property SoftWareLogFilePath As String
        Get
            Return System.IO.Path.Combine(LogFilePath, "SoftwareUpdates")
        End Get
    End Property
    Public ReadOnly Property ServerLogFilePath As String
        Get
            Return LogFilePath & "\Server"
        End Get
    End Property
    Public ReadOnly Property ServiceLogFilePath As String
        Get
            Return LogFilePath & "\Service"
        End Get
    End Property
    Public ReadOnly Property ArchiveLogFilePath As String
        Get
            Return LogFilePath & "\Archiver"
        End Get
    End Property
    Public ReadOnly Property ClientLogFilePath As String
        Get
            Return LogFilePath & "\Client"
        End Get
    End Property
    ''' <summary>
    ''' Each read creates the SerialData folder if it is missing, in the same way as DataFilePath.
    ''' </summary>
    Public ReadOnly Property SerialDataPath As String
        Get
            Dim s = System.IO.Path.Combine(ApplicationPath, "SerialData")
            System.IO.Directory.CreateDirectory(s)
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Wraps one string in an object, so that AllServerNamesList can hold server names as items
    ''' with a ValueString property.
    ''' </summary>
    Public Class StringWrapper
        Public Sub New()

        End Sub
        Public Sub New(str As String)
            _obj = str
        End Sub

        Private _obj As Object

        Private Shared _sprop As gprop
        ''' <summary>
        ''' A shared, lazily created holder whose ValueString field contains the literal name of the
        ''' ValueString property.
        ''' </summary>
        Public Shared ReadOnly Property prop As gprop
            Get
                If _sprop Is Nothing Then _sprop = New gprop
                Return _sprop
            End Get
        End Property
        Public Property ValueString As String
            Get
                Return _obj
            End Get
            Set(value As String)
                _obj = value
            End Set
        End Property
        Public Class gprop
            Public ValueString As String = "ValueString"

        End Class
    End Class
    ''' <summary>
    ''' Splits str at position len, so "abcdef" with len 4 gives "abcd" and "ef". A string shorter
    ''' than len stays whole in string1. str must not be Nothing and len must not be negative, or
    ''' Length or Substring throws.
    ''' </summary>
    Public Class SplitString
        Public string1 As String = ""
        Public string2 As String = ""
        Public Sub New(str As String, len As Integer)
            If str.Length < len Then
                string1 = str
                Exit Sub
            End If
            string1 = str.Substring(0, len)
            string2 = str.Substring(len, str.Length - len)
        End Sub
        ''' <summary>
        ''' Returns -1 when nothing was left over for string2, which includes a string exactly len
        ''' long, and 0 otherwise.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                If string2 = "" Then Return -1
                Return 0
            End Get
        End Property
    End Class
    Public Class Archiving
        Inherits CodeEx.Reg.RegLm


        Private Shared _inst As Archiving
        ''' <summary>
        ''' Registry's constructor calls ReadAll, but this class has an empty constructor, so Inst
        ''' calls ReadAll itself once after creating the instance.
        ''' </summary>
        Public Shared ReadOnly Property Inst As Archiving
            Get
                If _inst Is Nothing Then
                    _inst = New Registry.Archiving
                    _inst.ReadAll()
                End If
                Return _inst
            End Get
        End Property
        Protected Overrides ReadOnly Property RegPath As String
            Get
                Return "SOFTWARE\\" & "SelbeNor" & "\\Archiving\\"
            End Get
        End Property

        Public Property ArchivePeriodMonths As Integer = 6
        Public Property LastArchivedPK As Integer = 0
        Public Property LastArchivedDate As Date = ALTEVIA.Dates.Standard.EMPTYDATE
        Public Property ArchivingDatabase As String = "SelbeNorArchive"
        Public ReadOnly Property LastArchivedDateString As String
            Get
                ' Formats with the AusLongDate pattern, so before any archiving the EMPTYDATE
                ' default is shown in that same format.
                Return Format(LastArchivedDate, ALTEVIA.Dates.Standard.AusLongDate)
            End Get
        End Property

        Private _MaxSensorDataSize As Integer = 100000
        Public Property MaxSensorDataSize As Integer
            Get
                Return _MaxSensorDataSize
            End Get
            Set(value As Integer)
                _MaxSensorDataSize = value
            End Set
        End Property

        Public Sub New()
        End Sub
        Protected Overrides ReadOnly Property EncryptedProperties As String()
            Get
                Return {}
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Uses its own subkey. With no shared instance and no ReadAll call here, it starts with the
    ''' defaults below unless a caller loads it.
    ''' </summary>
    Public Class IServ
        Inherits CodeEx.Reg.RegLm

        Public Property LastAlarmNumber As Long = 0
        Protected Overrides ReadOnly Property RegPath As String
            Get
                Return "SOFTWARE\\" & "SelbeNor" & "\\IServ\\"
            End Get
        End Property
        Public Property LastExternalid As Long = 68927
        Protected Overrides ReadOnly Property EncryptedProperties As String()
            Get
                Return {}
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Lists the value names kept encrypted. PasswordV8 appears here, while Password gets an empty
    ''' value name from GetRegkey.
    ''' </summary>
    Protected Overrides ReadOnly Property EncryptedProperties As String()
        Get
            Return {"RegFilePathV8", "PasswordV8"}
        End Get
    End Property
    Public Property Index As Integer = 0
End Class
''' <summary>
''' Does not override RegPath, so it uses the same PATH key as Registry and adds two client flags.
''' It inherits Registry's constructor, so ReadAll runs when the instance is created.
''' </summary>
Public Class ClientRegistry
    Inherits Registry

    Private Shared _inst As ClientRegistry
    Public Shared ReadOnly Property Inst As ClientRegistry
        Get
            If _inst Is Nothing Then
                _inst = New ClientRegistry()

            End If
            Return _inst
        End Get
    End Property

    Public Property AutoClientScreen As Boolean

    Public Property RequireLogOffAuthority As Boolean
End Class
''' <summary>
''' Maps a separate importer key. BaseFile and Extension are fixed read-only values, while BasePath
''' is writable, and nothing in this class calls ReadAll.
''' </summary>
Public Class Net2Registry
    Inherits CodeEx.Reg.RegLm
    Implements DebugSettings.ILoggingInfo

    Protected Overrides ReadOnly Property RegPath As String = "SOFTWARE\\" & "SelbeNorNet2Importer" & "\\"
    Public Property BasePath As String = "" Implements DebugSettings.ILoggingInfo.BasePath
    Public ReadOnly Property BaseFile As String = "Net2Log" Implements DebugSettings.ILoggingInfo.BaseFile 'filename in log folder
    Public ReadOnly Property Extension As String = ".txt" Implements DebugSettings.ILoggingInfo.Extension
    Protected Overrides ReadOnly Property EncryptedProperties As String()
        Get
            Return {}
        End Get
    End Property

End Class
