' Imports member records from a delimited text file into NMUser database rows, using a
' column-to-field mapping kept as XML under the registry's document folder. One shared Importer
' holds an AllFieldData that is loaded lazily from MemberImport.xml. ImportFile reads a three-line
' preview from a chosen line so that columns can be matched to Fields, and Serialise saves the
' chosen mapping. BuildUsers then reads every line, splits it on the configured delimiter and
' passes each cell to a NUMBulder. The builder sets the matching NMUser property, resolves user
' groups through FixedFieldData's match list and splits full names. A row is saved only when at
' least one cell had a mapping and no value failed to convert.
Imports System.IO

Imports DAL
Imports SQLLib
Imports CodeEx.STypes
Imports System.Xml.Serialization
Imports NMApp
Imports ADebug
Imports DAL.OBJ


Namespace Users
Public Class Importer
    Inherits ADebug.FileWriterObject

    ''' <summary>
    ''' These file names are joined to regman.DocumentPath through Append to form the storage paths.
    ''' </summary>
    Public Const SERIALFILENAME As String = "MemberImport.xml"
    Public Const FIXEDFIELDFILENAME As String = "FixedField.xml"
    Public Const UGMATCHFILENAME As String = "UGMatch.xml"
    ''' <summary>
    ''' Set only by ImportFile when bGetFilecount is True, and then it holds the total number of
    ''' lines in the file.
    ''' </summary>
    Public Property CurrentFileRecordCount As Integer
    Shared _inst As Importer
    Private _AllFieldData As AllFieldData
    Dim regman As New Registry

    ''' <summary>
    ''' Created on first access; the private constructor makes this the only way to obtain an
    ''' Importer.
    ''' </summary>
    Public Shared ReadOnly Property Inst As Importer
        Get
            If _inst Is Nothing Then
                _inst = New Importer
            End If
            Return _inst
        End Get

    End Property

    Private Sub New()

        ' Messages passed to Send from this object go through the server debugger instance.
        Writer = Debugging.ServerDebugger.This

    End Sub

    ''' <summary>
    ''' Reloads the mapping from disk every time, replacing what is held. If the file is missing or
    ''' unreadable, _AllFieldData becomes Nothing until AllData or BuildAlldata replaces it with an
    ''' empty instance.
    ''' </summary>
    Public Sub Deserialise()
        Dim serr As String = ""
        Dim path As String = SerialPath()
        _AllFieldData = AllFieldData.Deserialise(serr, path)
        path = FixedfieldPath()

        If serr <> "" Then
            Send("Deserialise " & serr)
        End If

    End Sub

    ''' <summary>
    ''' Every read runs BuildAlldata first, so this never returns Nothing.
    ''' </summary>
    Public ReadOnly Property AllData As AllFieldData
        Get
            BuildAlldata()
            Return _AllFieldData
        End Get
    End Property


    ''' <summary>
    ''' Loads from disk only when nothing is held yet. When the file is missing or cannot be parsed,
    ''' it falls back to a new AllFieldData with defaults (comma delimiter, no fields) and reports
    ''' the error through Send.
    ''' </summary>
    Private Sub BuildAlldata()
        Dim serr As String = ""
        If _AllFieldData Is Nothing Then
            Dim path As String = SerialPath()
            _AllFieldData = AllFieldData.Deserialise(serr, path)
        End If

        If _AllFieldData Is Nothing Then
            _AllFieldData = New AllFieldData
        End If


        If serr <> "" Then
            Send("Deserialise " & serr)
        End If
    End Sub

    ''' <summary>
    ''' Joins with a single backslash. ("C:\Docs", "a.xml") and ("C:\Docs\", "a.xml") both give
    ''' "C:\Docs\a.xml", and ("", "a.xml") gives "a.xml". sdir must not be Nothing, because EndsWith
    ''' is called on it.
    ''' </summary>
    Public Shared Function Append(ByVal sdir As String, ByVal sfileorDir As String) As String

        Dim str As String

        If sdir.EndsWith("\") Then
            str = sdir & sfileorDir
        ElseIf sdir <> "" Then
            str = sdir & "\" & sfileorDir
        Else
            str = sfileorDir
        End If
        Return str

    End Function
    Private Function SerialPath() As String
        Return Append(regman.DocumentPath, SERIALFILENAME)
    End Function
    Private Function FixedfieldPath() As String
        Return Append(regman.DocumentPath, FIXEDFIELDFILENAME)
    End Function
    Private Function UGMatchPath() As String
        Return Append(regman.DocumentPath, UGMATCHFILENAME)
    End Function
    ''' <summary>
    ''' Replaces the stored field list with clones of the FieldData attached to the given columns,
    ''' dropping columns that have none. It then writes the whole AllFieldData, including delimiter,
    ''' last file and FF settings, and reports the outcome through Send.
    ''' </summary>
    Public Sub Serialise(ByVal lst As List(Of ColumnInfo))
        AllData.SetAllDataColinfo(lst)
        Dim serr As String = ""
        Dim path As String = SerialPath()
        ' GetDirectoryName yields an empty string for a bare file name, in which case there is no
        ' folder to create.
        Dim sdir As String = System.IO.Path.GetDirectoryName(path)
        If sdir <> "" Then
            System.IO.Directory.CreateDirectory(sdir)
        End If

        AllData.Serialise(serr, path)
        path = FixedfieldPath()
        path = UGMatchPath()
        If serr <> "" Then
            Send(serr)
        Else
            Send("Serialisation OK")
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing after logging any open failure, so callers test for Nothing and return
    ''' early. The caller owns the reader and must close it.
    ''' </summary>
    Private Function OpenStream(ByVal path As String) As StreamReader


        Dim sr As StreamReader

        Try
            ' Open the file to read from.

            sr = New System.IO.StreamReader(path)

        Catch e As Exception
            DebugBase.Current?.WriteEX("", e)
            Return Nothing
        End Try

        Return sr
    End Function


    ''' <summary>
    ''' LastName_FirstInitial and FirstName_LastInitial are given 3 and 4 explicitly. These are the
    ''' same values the two preceding members receive by auto-numbering, so each pair compares
    ''' equal.
    ''' </summary>
    Public Enum NUsernameCalc
        No_UsernameCalc = 0
        Firstname
        Lastname
        LastName_Space_FirstInitial
        FirstName_Space_LastInitial
        LastName_FirstInitial = 3
        FirstName_LastInitial = 4
    End Enum


    ''' <summary>
    ''' Each value is a character code that Chr turns into the split character: 44 is a comma, 9 a
    ''' tab, 32 a space.
    ''' </summary>
    Public Enum Delimiters
        Comma = 44
        Tab = 9
        Space = 32
    End Enum

    Public Enum FullNameFormat
        Not_Set = 0
        First_Other_Last
        Last_Other_First
    End Enum

    ''' <summary>
    ''' FieldData.SetValue looks up each member name as an NMUser property name, so renaming a
    ''' member breaks that lookup. UserGroup, FullName and Not_Set are handled separately by
    ''' NUMBulder.Build.
    ''' </summary>
    Public Enum Fields
        Password = 1
        NMUserName
        LastName
        FirstName
        OtherNames
        Email
        MobilePhone
        UserGroup
        HandlesNotifications
        FullName
        Not_Set = 0
    End Enum


    ''' <summary>
    ''' Builds one ColumnInfo per FieldData currently held in memory, with no sample records. It
    ''' does not load from disk, and it creates empty data when none is held.
    ''' </summary>
    Public Function GetEmptyColumnInfo() As List(Of ColumnInfo)
        If _AllFieldData Is Nothing Then
            _AllFieldData = New AllFieldData
        End If
        Dim lst As New List(Of ColumnInfo)
        If _AllFieldData.FieldList IsNot Nothing Then
            For Each fd In _AllFieldData.FieldList
                Dim colinfo As New ColumnInfo
                colinfo.ColIndex = fd.ColumnIndex
                colinfo.FieldData = fd
                lst.Add(colinfo)
            Next
        End If
        Return lst
    End Function

    Public Function ImportFile(ByVal path As String, Optional ByVal FilStartIndex As Integer = 0, Optional ByVal bGetFilecount As Boolean = False) As List(Of ColumnInfo)

        BuildAlldata()
        _AllFieldData.LastFileImport = path
        Dim lst As New List(Of ColumnInfo)


        Dim sr As StreamReader = OpenStream(path)
        If sr Is Nothing Then Return lst


        Dim line As String
        Dim i As Integer = 0

        ' Must run before FindFD below, which reads the dictionary built here from the saved field
        ' list.
        _AllFieldData.CreateDictionary()

        Do Until sr.EndOfStream
            line = sr.ReadLine

            If i >= FilStartIndex And i < FilStartIndex + 3 Then


                Dim arrstring As String() = line.Split(Chr(_AllFieldData.Delimiter))

                Dim ci As ColumnInfo, ind As Integer, c As Integer
                c = 0
                For Each s In arrstring
                    ci = New ColumnInfo
                    ci.ColIndex = c
                    ' IndexOf relies on ColumnInfo.Equals, which compares only ColIndex, so a
                    ' column seen on an earlier preview line is reused. A line with more cells
                    ' than earlier lines adds columns whose earlier record slots stay Nothing.
                    ind = lst.IndexOf(ci)
                    If ind > -1 Then
                        ci = lst(ind)
                    Else
                        lst.Add(ci)
                    End If

                    ci.AddRecord(i - FilStartIndex, s)
                    ' The FieldData setter writes c back into the found FieldData's ColumnIndex.
                    ' That FieldData is shared with the dictionary, but it was found under key c,
                    ' so its value does not change. Unmapped columns get Nothing.
                    ci.FieldData = _AllFieldData.FindFD(c)
                    c = c + 1
                Next

            End If
            ' Without a count request, reading stops after the third preview line. With one, the
            ' loop runs to the end, so i finishes equal to the number of lines.
            If bGetFilecount = False Then
                If i = FilStartIndex + 2 Then
                    Exit Do
                End If
            End If
            i = i + 1
        Loop

        sr.Close()

        If bGetFilecount = True Then
            CurrentFileRecordCount = i
        End If


        Return lst


    End Function

    ''' <summary>
    ''' Creates one unmapped FieldData per Fields member, in Enum.GetValues order, which sorts by
    ''' value and so puts Not_Set first. Every entry has ColumnIndex 0.
    ''' </summary>
    Public Function CreateAllFieldDataList() As List(Of FieldData)
        Dim lst As New List(Of FieldData)
        Dim fd As FieldData
        For Each i As Fields In [Enum].GetValues(GetType(Fields))
            fd = New FieldData
            fd.FieldItem = i
            lst.Add(fd)
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Every line from the top of the file is treated as a record; there is no start index here.
    ''' The mapping from lstcol replaces the held field list without being written to disk. Each
    ''' line runs CreateNMUinit, then Build once per cell, then Savenmu, and the Finally closes the
    ''' file even if a save throws.
    ''' </summary>
    Public Sub BuildUsers(ByVal path As String, ByVal lstcol As List(Of ColumnInfo))

        BuildAlldata()
        AllData.SetAllDataColinfo(lstcol)
        _AllFieldData.LastFileImport = path
        Dim sr As StreamReader = OpenStream(path)
        If sr Is Nothing Then Return

        Dim line As String
        Dim arr As String()
        Dim c As Integer
        Dim i As Integer = 0
        Dim nUMBulder As New NUMBulder(_AllFieldData, Me)
        Try
        Do Until sr.EndOfStream
            line = sr.ReadLine

            arr = line.Split(Chr(_AllFieldData.Delimiter))
            c = 0
            nUMBulder.CreateNMUinit()
            For Each ss In arr
                nUMBulder.Build(c, ss, i)
                c = c + 1
            Next
            nUMBulder.Savenmu()
            i = i + 1
        Loop
        Finally
            sr.Close()
        End Try
        Send(nUMBulder.SavedCount & " Records added")

    End Sub


    ''' <summary>
    ''' One file column in the preview: its zero-based index, up to three sample values and the
    ''' FieldData mapped to it. Two ColumnInfo objects are equal when their ColIndex matches.
    ''' </summary>
    Public Class ColumnInfo
        Private _ColIndex As Integer
        Private _records As String()
        Public Sub New()
            ' Holds slots 0 to 2, so AddRecord throws for an index above 2. ImportFile only passes
            ' 0 to 2.
            _records = New String(2) {}
        End Sub
        Public Property ColIndex As Integer
            Get
                Return _ColIndex
            End Get
            Set(ByVal value As Integer)
                _ColIndex = value
            End Set
        End Property
        Public ReadOnly Property Record1 As String
            Get
                Return _records(0)
            End Get

        End Property
        Public ReadOnly Property Record2 As String
            Get
                Return _records(1)
            End Get

        End Property
        Public ReadOnly Property Record3 As String
            Get
                Return _records(2)
            End Get

        End Property

        Private _FieldData As FieldData
        Public Property FieldData As FieldData
            Get
                Return _FieldData
            End Get
            Set(ByVal value As FieldData)
                _FieldData = value
                If _FieldData IsNot Nothing Then
                    _FieldData.ColumnIndex = ColIndex
                End If

            End Set
        End Property
        Public Sub AddRecord(ByVal index As Integer, ByVal str As String)
            _records(index) = str
        End Sub
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim c = TryCast(obj, ColumnInfo)

            If c IsNot Nothing Then
                Return c.ColIndex = ColIndex
            Else
                Return False
            End If

        End Function

    End Class


    ''' <summary>
    ''' Maps one Fields member to a file column. Clone copies FieldItem and ColumnIndex but not
    ''' ColumnName.
    ''' </summary>
    <System.Serializable>
    Public Class FieldData
        Private _FieldItem As Fields
        Public Property FieldItem As Fields
            Get
                Return _FieldItem
            End Get
            Set(ByVal value As Fields)
                _FieldItem = value
            End Set

        End Property
        Public ColumnIndex As Integer
        Public ColumnName As String


        Public Function Clone() As FieldData
            Dim fd As New FieldData
            fd.FieldItem = FieldItem
            fd.ColumnIndex = ColumnIndex
            Return fd
        End Function

        ''' <summary>
        ''' Two FieldData objects are equal when they map the same Fields member, whatever their
        ''' columns.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean

            Dim fd = CType(obj, FieldData)
            If fd IsNot Nothing Then
                Return FieldItem = fd.FieldItem
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' Finds the NMUser property named after FieldItem through the wrapper and converts the
        ''' text with CBool or CInt when that property is Boolean or Integer; otherwise it assigns
        ''' the string. A conversion failure, such as "yes" for HandlesNotifications, is caught and
        ''' returned in serr as "FieldName message" rather than thrown. Not_Set does nothing.
        ''' </summary>
        Friend Sub SetValue(ph As TDWrapper, str As String, nmu As NMUser, ByRef serr As String)
            If FieldItem <> Fields.Not_Set Then
                Try
                    Dim t As Type = ph.PD(FieldItem.ToString).PropertyType
                    Dim obj As Object
                    If t Is GetType(Boolean) Then
                        obj = CBool(str)
                    ElseIf t Is GetType(Integer) Then
                        obj = CInt(str)
                    Else
                        obj = str
                    End If


                    ph.SetValue(FieldItem.ToString, nmu, obj)
                Catch ex As Exception
                    serr = FieldItem.ToString & " " & ex.Message
                End Try
            End If

        End Sub
    End Class

    ''' <summary>
    ''' The persisted import settings: delimiter, column mappings, last imported file and the
    ''' column-independent FF settings. _dict is private, so XmlSerializer does not write it, and it
    ''' is rebuilt from FieldList by CreateDictionary.
    ''' </summary>
    <System.Serializable>
    Public Class AllFieldData

        Public Property Delimiter As Delimiters = Delimiters.Comma

        Public FieldList As List(Of FieldData)
        Private _LastFileImport As String = ""
        <NonSerialized>
        Private _dict As Dictionary(Of Integer, FieldData)

        Public Property FF As New FixedFieldData

        ''' <summary>
        ''' The first FieldData seen for a ColumnIndex wins, and later ones are ignored. For
        ''' example, a list fresh from CreateAllFieldDataList has every entry at column 0, so only
        ''' the first entry can be found.
        ''' </summary>
        Friend Sub CreateDictionary()
            If FieldList Is Nothing Then
                FieldList = New List(Of FieldData)
            End If
            _dict = New Dictionary(Of Integer, FieldData)
            For Each fd In FieldList
                If _dict.ContainsKey(fd.ColumnIndex) = False Then
                    _dict.Add(fd.ColumnIndex, fd)
                End If
            Next
        End Sub


        ''' <summary>
        ''' Replaces FieldList with clones but leaves _dict untouched. CreateDictionary must run
        ''' afterwards, before FindFD, which the NUMBulder constructor does.
        ''' </summary>
        Friend Sub SetAllDataColinfo(ByVal lst As List(Of ColumnInfo))

            FieldList = New List(Of FieldData)
            For Each ci In lst
                If ci.FieldData IsNot Nothing Then
                    FieldList.Add(ci.FieldData.Clone)
                End If
            Next

        End Sub

        Public Property LastFileImport As String
            Get
                Return _LastFileImport
            End Get
            Set(ByVal value As String)
                _LastFileImport = value
            End Set
        End Property


        ''' <summary>
        ''' Writes the whole object to path, overwriting any existing file; failures come back
        ''' through serr.
        ''' </summary>
        Friend Sub Serialise(ByRef serr As String, ByVal path As String)
            Dim lst = New List(Of FieldData)
            For Each f In FieldList
                lst.Add(f.Clone)
            Next
            XMLSerialiseHelper.SerailizetoFileCreatNew(path, Me, serr)
        End Sub

        Public Shared Function Deserialise(ByRef serr As String, ByVal path As String) As AllFieldData


            Return XMLSerialiseHelper.DeSerailizeFromFile(Of AllFieldData)(path, serr)
        End Function


        ''' <summary>
        ''' Requires CreateDictionary to have run. Returns Nothing for a column with no mapping.
        ''' </summary>
        Public Function FindFD(ByVal index As Integer) As FieldData
            If _dict.ContainsKey(index) Then
                Return _dict(index)
            End If
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Settings not tied to a column: matches from group identifiers to UserGroup keys, the
    ''' username rule and the full-name word order. Clone copies the two enum settings but leaves
    ''' UGMatchList as a new empty list.
    ''' </summary>
    <System.Serializable>
    Public Class FixedFieldData
        Public Property UGMatchList As New List(Of UserGroupMatch)
        Public Property UsernameCalc As NUsernameCalc = NUsernameCalc.FirstName_Space_LastInitial
        Public Property FullNameFormat As FullNameFormat = FullNameFormat.Not_Set

        Public Function Clone() As FixedFieldData
            Dim f = New FixedFieldData
            f._FullNameFormat = Me._FullNameFormat
            f._UsernameCalc = Me._UsernameCalc
            Return f
        End Function

        Friend Sub Serialise(ByRef serr As String, ByVal path As String)
            XMLSerialiseHelper.SerailizetoFileCreatNew(path, Me, serr)
        End Sub
        Public Shared Function Deserialise(ByRef serr As String, ByVal path As String) As FixedFieldData
            Return XMLSerialiseHelper.DeSerailizeFromFile(Of FixedFieldData)(path, serr)
        End Function
    End Class

    ''' <summary>
    ''' Pairs a value found in the file's UserGroup column with the primary key of the UserGroup it
    ''' stands for.
    ''' </summary>
    <System.Serializable>
    Public Class UserGroupMatch
        Public Property GroupIdentifier As String = ""
        Public Property UserGroupPk As Integer = 0
    End Class

    ''' <summary>
    ''' Holds a UserGroupMatch together with its UserGroup object; setting UserGroup_Parent copies
    ''' that group's PrimaryKey. getChild and the second BuildList turn it back into plain
    ''' UserGroupMatch entries, without the UserGroup reference, for storage in FixedFieldData.
    ''' </summary>
    Public Class userGroupParentMatch
        Inherits UserGroupMatch
        Public Sub New()

        End Sub

        Public Sub New(ByVal ugm As UserGroupMatch)
            Me.GroupIdentifier = ugm.GroupIdentifier
            UserGroupPk = ugm.UserGroupPk
        End Sub
        Private _UserGroup_Parent As UserGroup
        Public Property UserGroup_Parent As UserGroup
            Get
                Return _UserGroup_Parent
            End Get
            Set(ByVal value As UserGroup)
                _UserGroup_Parent = value
                If value IsNot Nothing Then
                    UserGroupPk = value.PrimaryKey
                End If
            End Set
        End Property

        Public Function getChild() As UserGroupMatch
            Dim u = New UserGroupMatch
            u.UserGroupPk = UserGroupPk
            u.GroupIdentifier = GroupIdentifier

            Return u

        End Function


        ''' <summary>
        ''' Wraps each stored match; the overload below performs the reverse conversion.
        ''' </summary>
        Public Shared Function BuildList(ByVal lst As List(Of UserGroupMatch)) As List(Of userGroupParentMatch)
            Dim lstn As New List(Of userGroupParentMatch)
            For Each u In lst
                lstn.Add(New userGroupParentMatch(u))
            Next
            Return lstn

        End Function
        Public Shared Function BuildList(ByVal lst As List(Of userGroupParentMatch)) As List(Of UserGroupMatch)
            Dim lstn As New List(Of UserGroupMatch)
            For Each u In lst
                lstn.Add(u.getChild)
            Next
            Return lstn

        End Function


    End Class


    ''' <summary>
    ''' Builds and saves one NMUser per file line. Its per-row state (nmu, bfound, biserr) must be
    ''' reset with CreateNMUinit, then filled by Build for each cell, then committed by Savenmu. The
    ''' constructor loads all UserGroups keyed by primary key once and rebuilds the column
    ''' dictionary.
    ''' </summary>
    Private Class NUMBulder
        Private _AllFieldData As AllFieldData
        Private _parent As Importer
        ''' <summary>
        ''' Property wrapper for NMUser, passed to FieldData.SetValue to find and set properties by
        ''' name.
        ''' </summary>
        Private ph As TDWrapper = Discover.GetWrapper(Of NMUser)()
        Private _dict As New Dictionary(Of Integer, UserGroup)
        Dim nmu As NMUser
        Dim bfound As Boolean
        Dim biserr As Boolean
        Public SavedCount As Integer

        Public Sub New(ByVal afd As AllFieldData, ByVal parent As Importer)

            _AllFieldData = afd
            _parent = parent
            _dict = UserGroup.DB.GetAllDictPK(Of Integer)("", "")
            _AllFieldData.CreateDictionary()

        End Sub

        ''' <summary>
        ''' Routes a cell by its mapped field. A Not_Set mapping writes nothing but still marks the
        ''' row as found. A conversion error marks the row so Savenmu skips it, although later cells
        ''' are still processed. i is the zero-based line number reported in the message.
        ''' </summary>
        Public Sub Build(ByVal colindex As Integer, ByVal str As String, ByVal i As Integer)

            Dim fd As FieldData = _AllFieldData.FindFD(colindex)
            Dim serr As String = ""

            If fd IsNot Nothing Then
                Select Case fd.FieldItem

                    Case Fields.UserGroup

                        GetUserGroup(str, nmu)

                    Case Fields.FullName

                        GetFirsttLastname(str, nmu)
                    Case Fields.Not_Set

                    Case Else

                        fd.SetValue(ph, str, nmu, serr)

                End Select

                If serr <> "" Then
                    _parent.Send("set value error file index " & i & " " & serr)
                    biserr = True
                    Return
                End If

                bfound = True
            End If

        End Sub

        ''' <summary>
        ''' Default username: FirstName, a space, and the upper-cased first letter of LastName; for
        ''' example "anna" and "smith" give "anna S". It is applied only when no username came from
        ''' the file.
        ''' </summary>
        Private Sub BuildUserName(ByVal nmu As NMUser)
            Dim username As String
            username = nmu.FirstName
            If nmu.LastName <> "" AndAlso nmu.LastName.Length > 0 Then
                username &= " " & UCase(nmu.LastName.Substring(0, 1))
            End If

            If nmu.NMUserName = "" Then
                nmu.NMUserName = username
            End If

        End Sub
        ''' <summary>
        ''' Matching uses exact string equality against each GroupIdentifier, and a key missing from
        ''' the loaded groups is ignored. The link list is replaced on each match, so when several
        ''' entries match, the user keeps only the last one.
        ''' </summary>
        Private Sub GetUserGroup(ByVal str As String, ByVal nmu As NMUser)
            For Each ugmm In _AllFieldData.FF.UGMatchList
                If str = ugmm.GroupIdentifier AndAlso _dict.ContainsKey(ugmm.UserGroupPk) Then
                    Dim nmug As New NMUserUGroup
                    nmug.NMUser_Parent = nmu
                    nmug.UserGroup_Parent = _dict(ugmm.UserGroupPk)
                    nmu.NMUserUGroup_List = New List(Of NMUserUGroup)
                    nmu.NMUserUGroup_List.Add(nmug)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Splits on single spaces. With First_Other_Last, "Mary Ann Jones" gives first name
        ''' "Mary", other names "Ann" and last name "Jones". A single word such as "Cher" fills both
        ''' first and last name. First and last names already set by an earlier column are kept, and
        ''' any other format leaves the user unchanged.
        ''' </summary>
        Private Sub GetFirsttLastname(ByVal str As String, ByVal nmu As NMUser)
            Dim arr As String()
            arr = str.Split(" "c)
            Select Case _AllFieldData.FF.FullNameFormat


                Case FullNameFormat.First_Other_Last

                    If nmu.FirstName = "" Then nmu.FirstName = arr(0)
                    SetotherNames(nmu, arr)
                    If nmu.LastName = "" Then nmu.LastName = arr(arr.Count - 1)

                Case FullNameFormat.Last_Other_First

                    If nmu.FirstName = "" Then nmu.FirstName = arr(arr.Count - 1)
                    SetotherNames(nmu, arr)
                    If nmu.LastName = "" Then nmu.LastName = arr(0)
                Case Else

            End Select

        End Sub

        ''' <summary>
        ''' Joins the middle words, indices 1 to Length-2, with spaces. With fewer than three words
        ''' the loop does not run and OtherNames is left as it was.
        ''' </summary>
        Private Sub SetotherNames(ByVal nmu As NMUser, ByVal sarr As String())

            For i = 1 To sarr.Length - 2
                If i = 1 Then
                    nmu.OtherNames = sarr(i)
                Else
                    nmu.OtherNames &= " " & sarr(i)
                End If

            Next

        End Sub
        ''' <summary>
        ''' Starts a fresh user with an empty group list and clears the found and error flags for
        ''' the new line.
        ''' </summary>
        Public Sub CreateNMUinit()
            nmu = New NMUser
            nmu.NMUserUGroup_List = New List(Of NMUserUGroup)
            bfound = False
            biserr = False
        End Sub
        ''' <summary>
        ''' Saves only when some cell had a mapping and none failed. It sets Member access and
        ''' HandlesNotifications True, overriding any value from the file, then fills a missing
        ''' username. The user is saved before its group links.
        ''' </summary>
        Public Sub Savenmu()
            If bfound = True And biserr = False Then
                nmu.AccessLevel = AccessLevels.Member
                nmu.HandlesNotifications = True
                BuildUserName(nmu)
                NMUser.DB.SaveObject(nmu)
                For Each nmug In nmu.NMUserUGroup_List
                    NMUserUGroup.DB.SaveObject(nmug)
                Next
                SavedCount += 1
            End If
        End Sub

    End Class

End Class
End Namespace
