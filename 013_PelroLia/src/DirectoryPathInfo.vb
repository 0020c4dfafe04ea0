' Keeps the upgrader's settings: one DirectoryFiles entry for the upgrader itself, a list of
' DirectoryFiles for managed applications, and a list of extra file paths, all saved as one XML
' settings file in the folder named by UpgraderSettingsPath. Most public methods find an
' application entry by DisplayName, or take the upgrader entry when a flag is set, and hand the
' work to it: file lists, sizes, versions, service names, rollback and request arguments.
' Deserialise loads the file, limits the client flag to one entry, and sets each entry's Parent,
' so DirectoryFiles.Getfiles can call Serialise after it first builds its stored exclusions.
' DirectoryBase picks files by extension and by exclusion name prefixes. The shared serialiser
' _ser has its Path reset before every read or write.
Imports DORMERIX.Objects
Imports GPI
Imports GEF = DORMERIX.Objects.Events
Imports System.ComponentModel
Imports System.IO
Imports FileInfoExtend
Imports CR.Serialisation

''' <summary>
''' Serialise writes an instance as a whole and Deserialise reads it back as a whole. Most lookups
''' return the first entry whose DisplayName equals the given name, but RevertToPrevious,
''' GetallFiles and GetInstallerArguments visit every match.
''' </summary>
Public Class DirectoryPathInfo

    ''' <summary>
    ''' Pairs a file path with an application name for OtherfilePaths. GetPath uses these pairs to
    ''' send a file name to that path's folder instead of the application's own folder.
    ''' </summary>
    Public Class ApplicationandPath
        Implements GPI.IDisplayFieldObject
        Public Sub New()

        End Sub
        Public Sub New(path As String, application As String)
            Me.Path = path
            Me.Application = application
        End Sub
        Public Property Path As String
        Public Property Application As String
        ''' <summary>
        ''' Computed from Path on each read; for example, Path "E:\cfg\app.ini" gives "app.ini". The
        ''' setter discards its value. Reading it while Path is Nothing throws, because FileInfo
        ''' rejects a null path.
        ''' </summary>
        Public Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
            Get
                Return New FileInfo(Path).Name
            End Get
            Set(value As String)

            End Set
        End Property

        Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
            Get
                Return "Name"
            End Get
        End Property

        Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
            Get
                Return "Other File Paths"
            End Get
        End Property

        Public Sub SetParent(obj As IPK) Implements GPI.IDisplayFieldObject.SetParent

        End Sub
    End Class

    ''' <summary>
    ''' Both lists start empty, so lookups loop over nothing instead of failing when no entries
    ''' exist. The upgrader entry comes from the _Upgrader field initialiser.
    ''' </summary>
    Public Sub New()
        Me.DirectoryList = New List(Of DirectoryFiles)
        Me.OtherfilePaths = New List(Of ApplicationandPath)
    End Sub
    ''' <summary>
    ''' With the upgrader flag, the result is the upgrader's version file. Otherwise the first entry
    ''' named applicationName decides. A non-blank ApplicationToShutDown is joined with ".exe"
    ''' inside that entry's folder; for example, "D:\App" and "Worker" give "D:\App\Worker.exe". A
    ''' blank value, or no match, sets serr and returns Nothing.
    ''' </summary>
    Public Function GetFileInfoApplicationToShutDown(applicationName As String, isupgraderFiles As String, ByRef serr As String) As FileInfo
        If isupgraderFiles Then
            Return Me._Upgrader.FileWithVersionFileInfo
        Else
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = applicationName Then
                    Dim s As String = df.ApplicationToShutDown
                    ' VB string comparison treats Nothing as equal to "", so an
                    ' ApplicationToShutDown that was never set also takes the blank branch.
                    If s <> "" Then
                        Dim p As String = Path.Combine(df.FileDirectory, s & ".exe")
                        Return New FileInfo(p)
                    Else
                        ' serr is replaced, not appended to.
                        serr = " apptoshutdownblank"
                        Return Nothing
                    End If

                End If

            Next
        End If

        serr = " no application found"
        Return Nothing
    End Function
    ''' <summary>
    ''' The result is the matching entry's ApplicationToShutDown, or "" when there is none. No return
    ''' type is declared, so the function returns Object.
    ''' </summary>
    Public Function GetApplicationToShutDown(ApplicationName As String, isupgraderFiles As Boolean)

        ' The upgrader flag returns the upgrader's DisplayName, not its ApplicationToShutDown.
        If isupgraderFiles Then
            Return Me._Upgrader.DisplayName
        End If

        ' The first match wins, and its ApplicationToShutDown may be Nothing if it was never set.
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = ApplicationName Then

                Return df.ApplicationToShutDown
            End If
        Next
        Return ""

    End Function
    ''' <summary>
    ''' The upgrader flag reverts only the upgrader entry. Otherwise every entry with a matching
    ''' DisplayName is reverted, and each may overwrite serr, so serr holds the last failure
    ''' reported. When nothing matches, serr is left untouched.
    ''' </summary>
    Public Sub RevertToPrevious(isupgrader As Boolean, appname As String, ByRef serr As String)
        Dim lst As New List(Of String)

        If isupgrader Then
            Me._Upgrader.RevertToPrevious(serr)
            Exit Sub
        End If
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = appname Then
                df.RevertToPrevious(serr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Names come back in list order, and duplicates are kept.
    ''' </summary>
    Public Function GetAllAplicationNames() As List(Of String)
        Dim lst As New List(Of String)

        For Each df As DirectoryFiles In Me.DirectoryList
            lst.Add(df.DisplayName)
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Goes through the ServiceToRestartName getter, which falls back to the upgrader service name
    ''' when the stored value is blank.
    ''' </summary>
    Public Function GetUpgraderServicename() As String
        Return _Upgrader.ServiceToRestartName
    End Function
    ''' <summary>
    ''' The function ends without a Return, so it gives Nothing when no entry matches.
    ''' </summary>
    Public Function GetServiceName(appname As String) As String
        Dim lst As New List(Of String)
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = appname Then
                Return df.ServiceToRestartName
            End If
        Next

    End Function
    ''' <summary>
    ''' Used when the registry holds no settings path. It is also the folder given to the default
    ''' upgrader entry, whatever the registry value is.
    ''' </summary>
    Public Const DEFAULTPATH As String = "C:\Program Files (x86)\PrirobexUpgrader"
    Protected Shared _UpgraderSettingsPath As String

    ''' <summary>
    ''' Reading this property has side effects when the registry value is blank. It creates the
    ''' default folder, stores the default in the registry and writes a settings file holding a
    ''' fresh DirectoryPathInfo when no settings file exists there.
    ''' </summary>
    Public Shared Property UpgraderSettingsPath As String

        Get
            ' With a blank registry value, every such read runs the full setup again, and the
            ' default path is returned directly instead of being read back from the registry.
            Dim reg = UpgraderApp.Reg.Inst
            If (reg.UpgraderSettingsPath = "") Then
                CreateDirectoryInfoandreg()
                Return DEFAULTPATH
            Else
                Return reg.UpgraderSettingsPath

            End If
        End Get
        Set(value As String)

            ' Only assigns the value on the registry object. Unlike CreateDirectoryInfoandreg, it
            ' does not call SaveAll.
            UpgraderApp.Reg.Inst.UpgraderSettingsPath = value
        End Set
    End Property

    ''' <summary>
    ''' The steps run in order: create the folder, record it in the registry and save, then write a
    ''' fresh settings file only if none exists, so existing settings are not overwritten.
    ''' Directory.CreateDirectory does nothing when the folder already exists.
    ''' </summary>
    Public Shared Sub CreateDirectoryInfoandreg()

        Dim reg = UpgraderApp.Reg.Inst      '   the processes run as services and the services can only access HKLM keys
        System.IO.Directory.CreateDirectory(DEFAULTPATH)
        reg.UpgraderSettingsPath = DEFAULTPATH
        reg.SaveAll()
        Dim di As New DirectoryPathInfo
        ' Built the same way as in Deserialise and Serialise, but against DEFAULTPATH instead of
        ' the registry value, so all three point at the same file name.
        Dim FI As FileInfo = New FileInfo("UpgraderDirectorySettings.xml").Combine(DEFAULTPATH)
        ' _ser is shared, so its Path stays at whatever the last caller set. Every method that
        ' reads or writes through it sets Path first.
        _ser.Path = FI.FullName
        If Not FI.Exists Then _ser.Serialise(di)

    End Sub
    Protected Shared _ser As New XMLSerialise

    ''' <summary>
    ''' The upgrader entry defaults to DEFAULTPATH and the upgrader executable name, so the
    ''' DirectoryFiles constructor also gives it the upgrader service name. The Upgrader property
    ''' setter can replace the whole entry.
    ''' </summary>
    Protected _Upgrader As New DirectoryFiles(DEFAULTPATH, "Prirobex Upgrader.exe")
    Public Property Upgrader As DirectoryFiles
        Get
            Return Me._Upgrader
        End Get
        Set(value As DirectoryFiles)
            _Upgrader = value
        End Set
    End Property




    Private _DirectoryList As List(Of DirectoryFiles)

    ''' <summary>
    ''' Keeps the client flag on the first flagged entry in list order and clears it on later ones.
    ''' It saves only when something was cleared. Example: flags True, False, True, True push the
    ''' count to 3, the last two True flags are cleared, and Serialise runs.
    ''' </summary>
    Public Sub SetOnlyOneMaxToactasClient()
        Dim totasclientCount As Integer
        For Each df As DirectoryFiles In Me._DirectoryList
            If df.ServiceRunsasUpgradeClient Then
                totasclientCount += 1
                If totasclientCount > 1 Then df.ServiceRunsasUpgradeClient = False
            End If
        Next
        If totasclientCount > 1 Then Serialise()

    End Sub
    ''' <summary>
    ''' Clears the client flag on every entry whose DisplayName differs from application. It leaves
    ''' the named entry unchanged rather than setting it, and saves only if some flag changed.
    ''' </summary>
    Private Sub SetOtherApplicationsNotToRunasClient(application As String)
        Dim relevant As Boolean
        For Each df As DirectoryFiles In Me._DirectoryList
            If df.DisplayName <> application Then
                If df.ServiceRunsasUpgradeClient = True Then
                    df.ServiceRunsasUpgradeClient = False
                    relevant = True
                End If
            End If
        Next

        If relevant = True Then Serialise()
    End Sub
    ''' <summary>
    ''' Matches on ServiceToRestartName rather than DisplayName and returns the first match's client
    ''' flag. It returns False when no service name matches.
    ''' </summary>
    Public Function ServicetoRunsasUpgraderUpgrader(serviceName As String) As Boolean
        For Each df As DirectoryFiles In Me._DirectoryList
            If df.ServiceToRestartName = serviceName Then
                Return df.ServiceRunsasUpgradeClient
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns False when no entry matches, even though new entries default to True.
    ''' </summary>
    Public Function ServiceRunsasUpgradeServer(application As String) As Boolean
        For Each df As DirectoryFiles In Me._DirectoryList
            If df.DisplayName = application Then
                Return df.ServiceRunsasUpgradeServer
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Lookups loop over this list without a Nothing check, so it must hold a list, even an empty
    ''' one.
    ''' </summary>
    Public Property DirectoryList As List(Of DirectoryFiles)
        Get
            Return _DirectoryList
        End Get
        Set(value As List(Of DirectoryFiles))
            _DirectoryList = value
        End Set
    End Property
    Private _OtherfilePaths As List(Of ApplicationandPath)

    Public Property OtherfilePaths As List(Of ApplicationandPath)
        Get
            Return _OtherfilePaths
        End Get
        Set(value As List(Of ApplicationandPath))
            _OtherfilePaths = value
        End Set
    End Property

    ''' <summary>
    ''' The upgrader flag goes straight to the upgrader entry. Otherwise the first match answers,
    ''' and the result is False when there is no match.
    ''' </summary>
    Public Function VersionFileIsSendable(application As String, isupgrader As Boolean) As Boolean
        If isupgrader = False Then
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = application Then
                    Return df.VersionFileIsSendable
                End If
            Next
        Else
            Return Me.Upgrader.VersionFileIsSendable
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gives Nothing when no entry matches or when the version file is missing from the entry's
    ''' folder.
    ''' </summary>
    Public Function GetFileVersion(application As String, isupgrader As Boolean) As FileVersionInfo
        If isupgrader = False Then
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = application Then
                    Return df.GetFileVersion
                End If
            Next
        Else
            Return Me.Upgrader.GetFileVersion
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives "" when no entry matches or when the version file is missing.
    ''' </summary>
    Public Function GetVersionstring(application As String, isupgrader As Boolean) As String
        If isupgrader = False Then
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = application Then
                    Return df.VersionString
                End If
            Next
        Else
            Return Me.Upgrader.VersionString
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Every matching entry is asked, and the last one's list is kept. totsize goes through to each
    ''' call's Getfiles, which adds to it, or resets it on a first build. The first call for an
    ''' entry may also save the settings file. With no match, the list is empty and totsize is
    ''' unchanged.
    ''' </summary>
    Public Function GetallFiles(applicationName As String, ByRef totsize As Long) As List(Of FileInfo)
        Dim lst As New List(Of FileInfo)
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = applicationName Then
                lst = df.Getfiles(totsize)
            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' InitDFList gives the upgrader entry no Parent, so when this call first builds its stored
    ''' exclusions, no settings save happens from here.
    ''' </summary>
    Public Function GetAllUpgraderFiles(ByRef totsize As Long) As List(Of FileInfo)
        Return Me.Upgrader.Getfiles(totsize)
    End Function

    ''' <summary>
    ''' Sizes come straight from the folder's top-level files, with no extension filter. For an
    ''' application, a file is skipped only when its name exactly equals an ExclusionList item,
    ''' unlike the prefix test in GetFirstTimeFiles. Example: a.dll (100 bytes) and b.txt (50 bytes)
    ''' with "b.txt" in the list total 100. For the upgrader, every file is counted.
    ''' </summary>
    Public Function GetfileTotalsize(applicationName As String, isupgrader As Boolean) As Long
        Dim totsize As Long
        If isupgrader = False Then
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = applicationName Then
                    Dim Dinfo As New DirectoryInfo(df.FileDirectory)
                    Dim totlst As FileInfo() = Dinfo.GetFiles
                    For Each f As FileInfo In totlst
                        If (df.ExclusionList.Contains(f.Name) = False AndAlso f.Name <> My.Application.Info.AssemblyName) Then
                            totsize += f.Length
                        End If

                    Next

                End If
            Next
        Else
            Dim di As New DirectoryInfo(Upgrader.FileDirectory)
            Dim totlst As FileInfo() = di.GetFiles
            For Each f As FileInfo In totlst
                totsize += f.Length
            Next
        End If
        Return totsize
    End Function

    ''' <summary>
    ''' OtherfilePaths is checked first. For example, the pair ("E:\cfg\app.ini", "App") makes
    ''' GetPath(False, "app.ini", "App") return "E:\cfg\app.ini", while other file names fall back
    ''' to App's FileDirectory. With no match, the function ends without a Return and gives Nothing.
    ''' </summary>
    Public Function GetPath(isupgraderapp As Boolean, filename As String, applicationName As String) As String
        If isupgraderapp = False Then
            For Each pth As ApplicationandPath In Me.OtherfilePaths
                If pth.Application = applicationName Then
                    Dim fi As New FileInfo(pth.Path)
                    If fi.Name = filename Then
                        Return Path.Combine(fi.Directory.FullName, filename)
                    End If
                End If
            Next
            For Each df As DirectoryFiles In Me.DirectoryList
                If df.DisplayName = applicationName Then
                    Return Path.Combine(df.FileDirectory, filename)
                End If
            Next

        Else
            Return Path.Combine(Me.Upgrader.FileDirectory, filename)
        End If

    End Function
    ''' <summary>
    ''' Gives each application entry a back reference, so its Getfiles can call Parent.Serialise.
    ''' The upgrader entry is not in this list and gets none.
    ''' </summary>
    Private Sub InitDFList()

        For Each df As DirectoryFiles In Me.DirectoryList
            df.Parent = Me
        Next
    End Sub
    ''' <summary>
    ''' Reading UpgraderSettingsPath first may create the default folder and settings file, so a
    ''' fresh machine loads a default object. A Nothing result becomes a new object only in startup
    ''' mode; otherwise it throws.
    ''' </summary>
    Public Shared Function Deserialise(Optional IsUpgradeStartup As Boolean = False) As DirectoryPathInfo
        Dim FI As FileInfo = New FileInfo("UpgraderDirectorySettings.xml").Combine(UpgraderSettingsPath)
        _ser.Path = FI.FullName
        Dim di As DirectoryPathInfo = _ser.Deserialise(Of DirectoryPathInfo)()
        If di Is Nothing Then
            If IsUpgradeStartup Then di = New DirectoryPathInfo Else Throw New ArgumentNullException("cannot find DirectoryPathInfo")

        End If
        ' May call Serialise at once, writing back to the file that was just read.
        di.SetOnlyOneMaxToactasClient()
        If di IsNot Nothing Then

            di.InitDFList()
        End If
        Return di

    End Function

    ''' <summary>
    ''' Rebuilds the path from UpgraderSettingsPath on each call, so a changed registry value
    ''' redirects later saves. The whole object overwrites the file.
    ''' </summary>
    Public Overridable Sub Serialise()


        Dim FI As FileInfo = New FileInfo("UpgraderDirectorySettings.xml").Combine(UpgraderSettingsPath)

        _ser.Path = FI.FullName
        _ser.Serialise(Me)

    End Sub
    ''' <summary>
    ''' The last matching entry sets StartupArguments. Its service name is passed only when stopping
    ''' a service, and "" is passed otherwise. With no match, StartupArguments is left as
    ''' InstallArguments sets it. InstallerPath is the upgrader's version file path in every case.
    ''' </summary>
    Public Function GetInstallerArguments(ApplicationName As String, showdialog As Boolean, isstoppingService As Boolean) As ProcessStarter.InstallArguments
        Dim args As New ProcessStarter.InstallArguments
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = ApplicationName Then
                If isstoppingService Then
                    args.StartupArguments = New ProcessStarter.StartupArguments(ApplicationName, showdialog, df.ServiceToRestartName)
                Else
                    args.StartupArguments = New ProcessStarter.StartupArguments(ApplicationName, showdialog, "")

                End If

            End If
        Next
        args.InstallerPath = Me.Upgrader.FileWithVersionPath
        Return args
    End Function
    Public Function GetUpgraderRequestArgs() As Protocol.BuilderArgs
        Return Me._Upgrader.GetFileRequestArgs
    End Function
    ''' <summary>
    ''' Returns the first match's own arguments, or Nothing when no entry matches.
    ''' </summary>
    Public Function GetFileRequestArgs(applicationName As String) As Protocol.BuilderArgs
        Dim args As New Protocol.BuilderArgs(applicationName)
        For Each df As DirectoryFiles In Me.DirectoryList
            If df.DisplayName = applicationName Then
                Return df.GetFileRequestArgs
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' The function ends without a Return, so it gives Nothing when no entry has that name.
    ''' </summary>
    Public Function GetDf(appname As String, isupgraderfiles As Boolean) As DirectoryFiles
        If isupgraderfiles Then
            Return Upgrader

        End If
        For Each df As DirectoryFiles In DirectoryList
            If df.DisplayName = appname Then
                Return df
            End If
        Next
    End Function
    ''' <summary>
    ''' Holds the file rules for one folder. Extensions choose the candidate files, ExclusionList
    ''' entries remove files whose names start with them (ignoring case), and FileWithVersionName
    ''' names the file whose version describes the folder. Property setters report changes through
    ''' OnValueChanged from ValidityObject.
    ''' </summary>
    Public Class DirectoryBase
        Inherits ValidityObject

        Sub New()
            Dim i As Integer = Extensions.Count
        End Sub
        ''' <summary>
        ''' ExclusionList is not assigned through its setter here, so it stays the initial empty
        ''' list without the default prefix.
        ''' </summary>
        Sub New(dir As String, FileWithVersionName As String)
            FileDirectory = dir
            Me.FileWithVersionName = FileWithVersionName
            Extensions = New List(Of String)
        End Sub

        ''' <summary>
        ''' Starts empty. The default prefix is added only when the setter receives an empty list,
        ''' and that list is changed in place.
        ''' </summary>
        Private _ExclusionList As New List(Of String)

        Private _Extensions As New List(Of String)
        ''' <summary>
        ''' The field starts as an empty list, and the defaults are added only when the setter
        ''' receives an empty list. The constructor taking a folder sets the defaults; an object made
        ''' without it whose Extensions was never set therefore matches no files. The list passed in
        ''' is changed in place, and setting Nothing throws on Count.
        ''' </summary>
        Public Property Extensions As List(Of String)
            Get
                Return _Extensions
            End Get
            Set(value As List(Of String))
                _Extensions = value
                If _Extensions.Count = 0 Then
                    _Extensions.Add(".dll")
                    _Extensions.Add(".exe")
                End If
            End Set
        End Property


        ''' <summary>
        ''' Turns each extension into a pattern, so ".dll" becomes "*.dll", and joins
        ''' Directory.GetFiles results in extension order. Only the top folder is searched, a file
        ''' matching two patterns appears twice, and a missing folder throws. With no extensions,
        ''' the result is empty.
        ''' </summary>
        Protected Function GetFilescorrectextension() As String()

            Dim strs(Extensions.Count - 1) As String
            For i As Integer = 0 To Extensions.Count - 1
                strs(i) = "*" + Extensions(i)

            Next
            Return (From ext As String In strs
                    From fi As String In Directory.GetFiles(_FileDirectory, ext)
                    Select fi).ToArray
        End Function

        ''' <summary>
        ''' Turns full paths into FileInfo objects and drops names starting with any exclusion
        ''' entry, ignoring case. For example, prefix "lib" drops "Library.dll" and "LIB2.exe" but
        ''' keeps "mylib.dll". The lengths of kept files are added to totsize, which is not reset
        ''' first.
        ''' </summary>
        Protected Function GetFirstTimeFiles(ByRef totsize As Long) As List(Of FileInfo)
            Dim lst As String() = GetFilescorrectextension()
            Dim fiLst As New List(Of FileInfo)

            For Each i As String In lst
                fiLst.Add(New FileInfo(i))
            Next

            Dim contains As Boolean

            Dim newlst As New List(Of FileInfo)
            For Each fi As FileInfo In fiLst
                contains = False
                For Each ex As String In ExclusionList
                    ' The loop keeps running after a hit; a single match is enough to exclude the
                    ' file.
                    If fi.Name.ToUpper.StartsWith(ex.ToUpper) Then contains = True
                Next
                If contains = False Then
                    totsize += fi.Length
                    newlst.Add(fi)
                End If

            Next
            Return newlst
        End Function
        ''' <summary>
        ''' DirectoryFiles overrides this to use its stored exclusion list instead of recomputing
        ''' the prefix filter on each call.
        ''' </summary>
        Public Overridable Function Getfiles(ByRef totsize As Long) As List(Of FileInfo)
            Return GetFirstTimeFiles(totsize)

        End Function

        Protected _FileDirectory As String = ""
        Public Property FileDirectory As String
            Get
                Return _FileDirectory
            End Get
            Set(value As String)
                _FileDirectory = value
                OnValueChanged(NameOf(FileDirectory))
            End Set
        End Property


        Public Property ExclusionList As List(Of String)
            Get
                Return _ExclusionList
            End Get
            Set(value As List(Of String))
                _ExclusionList = value
                If _ExclusionList.Count = 0 Then
                    _ExclusionList.Add("DevExpress")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Recomputed on each read from the current name and folder, so it follows later changes to
        ''' either.
        ''' </summary>
        Public Overridable ReadOnly Property FileWithVersionFileInfo As FileInfo
            Get
                Dim fi1 As New FileInfo(Me._FileWithVersionName)
                Return fi1.Combine(Me._FileDirectory)
            End Get
        End Property

        ''' <summary>
        ''' The setter stores its value in the same field as FileWithVersionName. It raises a change
        ''' notice only under this property's name and skips the DirectoryFiles override that sets a
        ''' display name.
        ''' </summary>
        Public Overridable Property FileWithVersionFullPath As String
            Get
                Dim fi1 As New FileInfo(Me._FileWithVersionName)
                Return fi1.Combine(Me._FileDirectory).FullName
            End Get
            Set(value As String)
                Me._FileWithVersionName = value
                OnValueChanged(NameOf(FileWithVersionFullPath))
            End Set
        End Property

        Protected _FileWithVersionName As String = ""
        Public Overridable Property FileWithVersionName As String
            Get

                Return Me._FileWithVersionName
            End Get
            Set(value As String)
                Me._FileWithVersionName = value
                OnValueChanged(NameOf(FileWithVersionName))
            End Set
        End Property

        ''' <summary>
        ''' Uses Path.Combine, so a rooted FileWithVersionName is returned unchanged instead of
        ''' being placed under FileDirectory.
        ''' </summary>
        Public ReadOnly Property FileWithVersionPath As String
            Get
                Return Path.Combine(Me.FileDirectory, Me.FileWithVersionName)
            End Get
        End Property

        ''' <summary>
        ''' Splits a full path; for example, "D:\App\App.exe" sets the name "App.exe" and the folder
        ''' "D:\App". The name is set first, and both setters raise change notices.
        ''' </summary>
        Public Sub SetFilwithversion(path As String)
            Dim fi As FileInfo = New FileInfo(path)

            FileWithVersionName = fi.Name
            FileDirectory = fi.DirectoryName
        End Sub

        ''' <summary>
        ''' Joins entries with commas and no spaces, so ["a", "b"] gives "a,b", and an empty list
        ''' gives "".
        ''' </summary>
        Public ReadOnly Property ExclusionFiles As String
            Get
                Dim i As Integer
                Dim str As String = ""
                For Each e As String In ExclusionList
                    If i = 0 Then
                        str += e
                    Else
                        str = str + "," + e
                    End If
                    i += 1
                Next
                Return str

            End Get

        End Property
        ''' <summary>
        ''' Same joining as ExclusionFiles; the default extensions give ".dll,.exe".
        ''' </summary>
        Public ReadOnly Property ExtensionsString As String
            Get
                Dim i As Integer
                Dim str As String = ""
                For Each e As String In Extensions
                    If i = 0 Then
                        str += e
                    Else
                        str = str + "," + e
                    End If
                    i += 1
                Next
                Return str

            End Get

        End Property

        ''' <summary>
        ''' dirpath lets RevertToPrevious check the same file name in another folder. Nothing means
        ''' no version file there, and callers treat it that way.
        ''' </summary>
        Public Function GetFileVersion(Optional dirpath As String = "") As FileVersionInfo

            Dim filepath As String
            If dirpath = "" Then
                filepath = Path.Combine(FileDirectory, FileWithVersionName)
            Else
                filepath = Path.Combine(dirpath, FileWithVersionName)

            End If
            If File.Exists(filepath) = True Then
                Dim vinf = FileVersionInfo.GetVersionInfo(filepath)
                Return vinf
            Else
                Return Nothing
            End If

        End Function
        ''' <summary>
        ''' The exclusion test runs first: a version file whose name starts with any exclusion entry
        ''' is never sendable. After that, the file is sendable only if its extension matches one of
        ''' Extensions, ignoring case; for example, "App.EXE" with the defaults gives True, and
        ''' "App.cfg" gives False.
        ''' </summary>
        Public ReadOnly Property VersionFileIsSendable As Boolean
            Get
                For Each ex As String In ExclusionList
                    If FileWithVersionName.ToUpper.StartsWith(ex.ToUpper) Then Return False

                Next
                Dim fi As New FileInfo(FileWithVersionFullPath)
                For Each ext As String In Extensions
                    If ext.ToUpper = fi.Extension.ToUpper Then Return True
                Next
                Return False

            End Get
        End Property
        ''' <summary>
        ''' Reads from FileDirectory only and gives "" when the version file is missing. A file
        ''' without a version resource can still yield Nothing through FileVersion.
        ''' </summary>
        Public ReadOnly Property VersionString As String
            Get
                Dim vs As FileVersionInfo = GetFileVersion()
                If vs IsNot Nothing Then
                    Return vs.FileVersion
                Else
                    Return ""
                End If

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Adds to DirectoryBase a stored list of file names to leave out, a display name taken from
    ''' the version file name when none is set, service and client flags, rollback from a
    ''' LastVersion subfolder, and request arguments. Equality is by DisplayName alone.
    ''' </summary>
    Public Class DirectoryFiles
        Inherits DirectoryBase
        Implements GPI.IDisplayFieldObject

        ' this will be a directory at a different location which will contain all the application's files

        Protected _ApplicationName As String
        ''' <summary>
        ''' Nothing or empty means the list has not been built yet, and Getfiles treats that as a
        ''' first run.
        ''' </summary>
        Private _AllExcludeFilesList As List(Of String)
        ''' <summary>
        ''' A list of files that are not in the intersection of version files for each version match
        ''' </summary>
        Public Property AllExcludeFilesList As List(Of String)
            Get
                Return _AllExcludeFilesList
            End Get
            Set(value As List(Of String))
                _AllExcludeFilesList = value
            End Set
        End Property
        ''' <summary>
        ''' Leaves Extensions as the initial empty list and ServiceRunsasUpgradeServer at True.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Stores the upgrader service name when the entry is built for the upgrader executable.
        ''' </summary>
        Public Sub New(dir As String, FileWithVersionName As String)
            MyBase.New(dir, FileWithVersionName)
            If FileWithVersionName = "Prirobex Upgrader.exe" Then ServiceToRestartName = "Prirobex Upgrader Service"

        End Sub
        Public Property ApplicationToShutDown As String

        Public Property ServiceRunsasUpgradeClient As Boolean

        Public Property ServiceRunsasUpgradeServer As Boolean = True

        ''' <summary>
        ''' Returns the extension-matched files minus the exact names in the stored list;
        ''' ExclusionList prefixes are not applied here. totsize is added to. The stored list must
        ''' not be Nothing, and Getfiles makes sure of that before calling.
        ''' </summary>
        Public Function GetFilesNotInAllExclusion(ByRef totsize As Long) As List(Of FileInfo)
            Dim lst As String() = GetFilescorrectextension()
            Dim fiLst As New List(Of FileInfo)
            Dim fi As FileInfo
            For Each i As String In lst
                fi = New FileInfo(i)
                If _AllExcludeFilesList.Contains(fi.Name) = False Then
                    fiLst.Add(fi)
                    totsize += fi.Length
                End If
            Next
            Return fiLst

        End Function
        ''' <summary>
        ''' After the first build, later calls reuse the stored names. A matching file added
        ''' afterwards is therefore returned even if its name starts with an exclusion prefix. If
        ''' the build records no names, the list stays empty, so every call rebuilds and saves
        ''' again.
        ''' </summary>
        Public Overrides Function Getfiles(ByRef totsize As Long) As List(Of FileInfo)
            ' if the directory files have been locally built 
            If _AllExcludeFilesList IsNot Nothing AndAlso _AllExcludeFilesList.Count <> 0 Then
                Dim alllst As New List(Of String)
                Return GetFilesNotInAllExclusion(totsize)
                'return files that are not in the allexcluded list

            Else

                Dim lst As List(Of FileInfo) = GetFirstTimeFiles(totsize)
                BuildAllExclusionList(lst)
                If Me.Parent IsNot Nothing Then
                    Parent.Serialise()
                End If
                ' The reset stops the first pass's sizes from being counted twice. For example, a
                ' caller passing 0 gets 300 for 300 bytes of kept files, not 600. Any starting
                ' value from the caller is lost as well.
                totsize = 0
                Return GetFilesNotInAllExclusion(totsize)
            End If

        End Function

        ''' <summary>
        ''' Replaces the stored list with the names of extension-matched files that are missing from
        ''' the kept list lst. For example, A.dll and Lib.dll with prefix "lib" keep A.dll and store
        ''' ["Lib.dll"].
        ''' </summary>
        Private Sub BuildAllExclusionList(lst As List(Of FileInfo))
            Me._AllExcludeFilesList = New List(Of String)

            Dim dirinfo As New DirectoryInfo(_FileDirectory)

            Dim s As New List(Of String)
            For Each fi As FileInfo In lst
                s.Add(fi.Name)
            Next

            Dim lst1 As String() = GetFilescorrectextension()

            For Each i As String In lst1
                Dim fi1 As New FileInfo(i)
                If s.Contains(fi1.Name) = False Then
                    Me._AllExcludeFilesList.Add(fi1.Name)
                End If

            Next
        End Sub
        ''' <summary>
        ''' Set by InitDFList; Getfiles uses it to save the settings after the first build.
        ''' </summary>
        Friend Property Parent As DirectoryPathInfo
        ''' <summary>
        ''' The display name follows this value while no explicit name is set, because the
        ''' DisplayName getter derives it from the stored file name.
        ''' </summary>
        Public Overrides Property FileWithVersionName As String
            Get
                Return _FileWithVersionName
            End Get
            Set(value As String)
                Me._FileWithVersionName = value
                OnValueChanged(NameOf(FileWithVersionName))
                If DisplayName = "" AndAlso value <> "" Then
                    Dim f As New FileInfo(value)
                    DisplayName = f.NameNoExtension
                    Me.OnValueChanged("ApplicationName")
                End If
            End Set
        End Property

        ''' <summary>
        ''' An explicit name wins. Otherwise the result is the NameNoExtension of the version file
        ''' name, and "" when both are blank. Setting "" falls back to the derived name again.
        ''' </summary>
        Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
            Get
                If _ApplicationName <> "" Then Return _ApplicationName
                If _FileWithVersionName <> "" Then
                    Dim f As New FileInfo(_FileWithVersionName)
                    Return f.NameNoExtension
                End If
                Return ""


            End Get
            Set(value As String)
                _ApplicationName = value
            End Set
        End Property

        Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
            Get
                Return "ApplicationName"
            End Get
        End Property

        Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
            Get
                Return "Application Directory"
            End Get
        End Property

        Public Sub SetParent(obj As IPK) Implements GPI.IDisplayFieldObject.SetParent

        End Sub

        ''' <summary>
        ''' Only DisplayName is compared, so two entries for different folders with the same name
        ''' are equal.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim d As DirectoryFiles = TryCast(obj, DirectoryFiles)
            If d IsNot Nothing Then Return d.DisplayName = DisplayName
            Return False
        End Function
        ''' <summary>
        ''' version is set only when the version file exists; otherwise it stays as BuilderArgs sets
        ''' it.
        ''' </summary>
        Public Function GetFileRequestArgs() As Protocol.BuilderArgs
            Dim args As New Protocol.BuilderArgs(Me.DisplayName)
            Dim v = Me.GetFileVersion
            If v IsNot Nothing Then args.version = v.FileVersion
            args.filename = Me.FileWithVersionName
            args.Application = DisplayName
            Return args
        End Function
        ''' <summary>
        ''' The previous release must be in the LastVersion subfolder and must hold the version
        ''' file, or nothing is copied. Each top-level file is copied into FileDirectory,
        ''' overwriting what is there. A failure records its message in serr and the loop goes on,
        ''' so serr ends with the last failure. Subfolders are not copied.
        ''' </summary>
        Public Sub RevertToPrevious(ByRef serr As String)
            Dim dirop As String
            dirop = Path.Combine(Me.FileDirectory, "LastVersion")
            If Me.GetFileVersion(dirop) Is Nothing Then
                serr = "Cannot find previous version info"
                Exit Sub
            End If

            Dim fromdir As New DirectoryInfo(dirop)
            If fromdir.Exists Then
                For Each fi As FileInfo In fromdir.GetFiles
                    Try
                        fi.CopyToDirOverwrite(New DirectoryInfo(FileDirectory))
                    Catch ex As Exception
                        serr = ex.Message
                    End Try
                Next
            End If


        End Sub
        ''' <summary>
        ''' A blank stored value falls back to the upgrader service name only for the upgrader
        ''' executable; other entries return "".
        ''' </summary>
        Public Property ServiceToRestartName As String
            Get
                If Me._ServiceToRestartName = "" AndAlso Me.FileWithVersionName = "Prirobex Upgrader.exe" Then Return "Prirobex Upgrader Service"
                Return _ServiceToRestartName
            End Get
            Set(value As String)
                _ServiceToRestartName = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "" so the blank test in the getter holds for new entries.
        ''' </summary>
        Private _ServiceToRestartName As String = ""
    End Class

End Class
