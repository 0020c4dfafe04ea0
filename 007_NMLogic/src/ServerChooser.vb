' Keeps a list of database server entries in ServerList.xml under the registry's application path,
' and keeps the registry's ServerName in step with the chosen default entry. Reads deserialize the
' whole file, and writes rebuild it from the in-memory list through XMLSerialiseHelper. Failures
' come back in the ByRef serr string rather than as exceptions. The default is the first flagged
' entry, or the first entry when none is flagged, and SaveServers clears any extra flags. ServerIP
' equality compares only the alias, and UpdateSIP's lookup depends on that.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports CR.KV
Imports NMApp
Imports DORMERIX.Objects
Imports System.ComponentModel.DataAnnotations

Public Class ServerChooser

    Private Shared _inst As ServerChooser
    Public Shared ReadOnly Property Inst As ServerChooser
        Get
            If _inst Is Nothing Then
                _inst = New ServerChooser
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub

    ''' <summary>
    ''' A Nothing reg is replaced with a fresh Registry so that GetPath and ServerName still work.
    ''' Example: entries A (unflagged), B (flagged) and C (flagged) set ServerName to B's
    ''' ConnectString. UpdateDefaults then clears C's flag, and the file is saved with only B
    ''' flagged.
    ''' </summary>
    Public Sub SaveServers(lst As List(Of ServerIP), reg As Registry, ByRef serr As String)
        If reg Is Nothing Then
            reg = New Registry
        End If
        Dim defaultserver As ServerIP
        defaultserver = Nothing
        ' When several entries are flagged, the first one is the one written to reg.ServerName
        ' here.
        For Each sip In lst
            If sip.IsDefault Then
                defaultserver = sip
                Exit For
            End If
        Next
        If lst.Count > 0 Then
            ' make sure at least one default!
            If defaultserver Is Nothing Then
                defaultserver = lst.Item(0)
            End If
        End If
        ' An empty list leaves reg.ServerName as it was, but the file is still rewritten as empty.
        If defaultserver IsNot Nothing Then
            reg.ServerName = defaultserver.ConnectString
        End If
        ' Runs after ServerName is set, and picks the same entry, so the saved flags agree with
        ' the registry.
        UpdateDefaults(lst)

        XMLSerialiseHelper.SerailizetoFileCreatNew(Of List(Of ServerIP))(GetPath(reg), lst, serr)
    End Sub
    ''' <summary>
    ''' Uses the same choice as getDefault but returns the ConnectString. It expects a non-empty
    ''' list, since the result is read without a Nothing check.
    ''' </summary>
    Public Shared Function GetDefaultServerName(lst As List(Of ServerIP)) As String
        Dim defaultserver As ServerIP
        defaultserver = Nothing
        For Each sip In lst
            If sip.IsDefault Then
                defaultserver = sip
                Exit For
            End If
        Next
        If lst.Count > 0 Then
            ' make sure at least one default!
            If defaultserver Is Nothing Then
                defaultserver = lst.Item(0)
            End If
        End If
        Return defaultserver.ConnectString
    End Function
    ''' <summary>
    ''' Returns Nothing for an empty list; otherwise the first flagged entry, or the first entry when
    ''' none is flagged.
    ''' </summary>
    Private Function getDefault(lst As List(Of ServerIP)) As ServerIP
        Dim defaultserver As ServerIP
        defaultserver = Nothing
        For Each sip In lst
            If sip.IsDefault Then
                defaultserver = sip
                Exit For
            End If
        Next
        If lst.Count > 0 Then
            ' make sure at least one default!
            If defaultserver Is Nothing Then
                defaultserver = lst.Item(0)
            End If
        End If
        Return defaultserver
    End Function
    ''' <summary>
    ''' With no readable file, the list is seeded from the registry's ServerName and written out,
    ''' and defaultsip keeps the caller's value. Once a file exists, defaultsip is set by
    ''' getDefault.
    ''' </summary>
    Public Function GetServerList(ByRef serr As String, ByRef defaultsip As ServerIP) As List(Of ServerIP)

        Dim reg = New Registry
        Dim l = XMLSerialiseHelper.DeSerailizeFromFile(Of List(Of ServerIP))(GetPath(reg), serr)
        If l Is Nothing Then
            l = New List(Of ServerIP)
            Dim sip = GetDefaultFromReg(reg)
            If sip IsNot Nothing Then
                l.Add(sip)
                XMLSerialiseHelper.SerailizetoFileCreatNew(Of List(Of ServerIP))(GetPath(reg), l, serr)
            End If
        Else
            defaultsip = getDefault(l)
        End If
        Return l
    End Function
    ''' <summary>
    ''' Returns False, with a confirmation prompt in serr, when a flagged entry would join a stored
    ''' list that already has a flagged one. The stored list comes back through lst for a later
    ''' AddServer call. For a flagged sip with no rival, serr keeps whatever the read left in it.
    ''' </summary>
    Public Function CheckDefault(sip As ServerIP, ByRef lst As List(Of ServerIP), ByRef serr As String) As Boolean
        Dim reg = New Registry
        lst = XMLSerialiseHelper.DeSerailizeFromFile(Of List(Of ServerIP))(GetPath(reg), serr)
        If lst Is Nothing Then
            lst = New List(Of ServerIP)
        End If
        If sip.IsDefault Then
            For Each a In lst
                If a.IsDefault Then
                    serr = "Do you wish to change the default server ?"
                    Return False
                End If
            Next
        Else
            serr = ""
        End If
        Return True
    End Function
    ''' <summary>
    ''' A flagged new entry clears every other flag, so it becomes the only default. The entry is
    ''' appended, the whole list is written, and the added entry (the last item) is returned.
    ''' </summary>
    Public Function AddServer(lst As List(Of ServerIP), sip As ServerIP, ByRef serr As String)
        Dim reg = New Registry
        If sip.IsDefault Then
            For Each a In lst
                If a.IsDefault Then
                    a.IsDefault = False
                End If
            Next
        End If
        lst.Add(sip)
        XMLSerialiseHelper.SerailizetoFileCreatNew(Of List(Of ServerIP))(GetPath(reg), lst, serr)
        Return lst.Item(lst.Count - 1)
    End Function
    ''' <summary>
    ''' Appends an unflagged entry to the stored list, or to a new list when the file is missing.
    ''' reg.ServerName is not touched.
    ''' </summary>
    Public Function AddServer(Server As String, IpAddress As String, salias As String, ByRef serr As String)
        Dim reg = New Registry
        Dim lst = XMLSerialiseHelper.DeSerailizeFromFile(Of List(Of ServerIP))(GetPath(reg), serr)
        If lst Is Nothing Then
            lst = New List(Of ServerIP)
        End If
        lst.Add(New ServerIP(Server, IpAddress, salias))
        XMLSerialiseHelper.SerailizetoFileCreatNew(Of List(Of ServerIP))(GetPath(reg), lst, serr)
        Return lst.Item(lst.Count - 1)
    End Function
    Public Function Delete(lst As List(Of ServerIP), sip As ServerIP, reg As Registry) As String
        Dim sret As String = ""
        Dim defaultfound As Boolean

        For Each a In lst
            If a.ConnectString = reg.ServerName Then
                defaultfound = True
                sret = reg.ServerName
            End If
        Next
        If Not defaultfound Then
            If lst.Count > 0 Then
                reg.ServerName = lst.Item(0).ConnectString
                sret = lst.Item(0).ConnectString
            End If
        End If
        Return sret
    End Function
    ''' <summary>
    ''' Leaves exactly one flagged entry in a non-empty list. It returns the first flagged entry, or
    ''' Nothing when it had to flag item 0 itself.
    ''' </summary>
    Private Function UpdateDefaults(lst As List(Of ServerIP)) As ServerIP
        ' ensure only one def
        Dim sdef As ServerIP = Nothing
        For Each sip In lst
            If sip.IsDefault Then
                sdef = sip
                Exit For
            End If
        Next
        If lst.Count > 0 Then
            ' make sure at least one default!
            If sdef Is Nothing Then
                lst.Item(0).IsDefault = True
            Else
                For Each sip In lst
                    ' Compares references, not the alias-based Equals, so a different entry
                    ' sharing sdef's alias still loses its flag.
                    If sip.IsDefault AndAlso sip IsNot sdef Then
                        sip.IsDefault = False
                    End If
                Next
            End If
        End If
        Return sdef
    End Function
    ''' <summary>
    ''' IndexOf uses the overridden Equals, so the stored entry with the same alias is replaced. The
    ''' file is rewritten even when no match is found. A missing file means nothing is written.
    ''' </summary>
    Public Sub UpdateSIP(sip As ServerIP, ByRef serr As String)
        Dim reg = New Registry
        Dim l = XMLSerialiseHelper.DeSerailizeFromFile(Of List(Of ServerIP))(GetPath(reg), serr)
        If l IsNot Nothing Then
            Dim idx = l.IndexOf(sip)
            If idx >= 0 Then
                l.Item(idx) = sip
            Else
                serr = "Connot find ServerIP"
            End If
            XMLSerialiseHelper.SerailizetoFileCreatNew(Of List(Of ServerIP))(GetPath(reg), l, serr)
        End If
    End Sub

    Private Function GetPath(reg As Registry)
        ' The list file always sits directly in the registry's application path.
        Return IO.Path.Combine(reg.ApplicationPath, "ServerList.xml")
    End Function
    Private Function GetDefaultFromReg(reg As Registry) As ServerIP
        Dim sc As ServerIP
        If reg.ServerName <> "" Then
            Dim split = reg.ServerName.Split("\")
            sc = New ServerIP With {.Address = split(0), .Server = If(split.Length > 1, split(1), ""), .sAlias = "Default", .IsDefault = True}
        Else
            sc = Nothing
        End If
        Return sc
    End Function


    ''' <summary>
    ''' Holds a string in an Object field behind ValueString. The shared prop instance is created on
    ''' first access.
    ''' </summary>
    Public Class StringWrapper
        Private _obj As Object
        Private Shared _sprop As gprop
        Sub New(str As String)
            _obj = str
        End Sub
        Public Sub New()
        End Sub
        Public Shared ReadOnly Property prop As gprop
            Get
                If _sprop Is Nothing Then
                    _sprop = New gprop()
                End If
                Return _sprop
            End Get
        End Property

        Property ValueString As String
            Get
                Return _obj
            End Get
            Set(value As String)
                _obj = value
            End Set
        End Property
        ''' <summary>
        ''' Each field holds the text of its own name.
        ''' </summary>
        Public Class gprop

            Public Name As String = "Name"
            Public IntValue As String = "IntValue"
            Public StrValue As String = "StrValue"
            Public Value As String = "Value"
            Public Int16Value As String = "Int16Value"
            Public TostrValue As String = "TostrValue"
            Public EnumString As String = "EnumString"
            Public ValueString As String = "ValueString"
        End Class
    End Class
    Public Class XMLSerialiseHelper
        ''' <summary>
        ''' FileMode.Create truncates or creates the file. Any exception, such as a missing folder
        ''' or a denied write, is caught and only its message is left in serr.
        ''' </summary>
        Public Shared Sub SerailizetoFileCreatNew(Of t)(path As String, obj As t, ByRef serr As String)
            Try
                Dim ser As New XmlSerializer(GetType(t))
                Using fs As New FileStream(path, FileMode.Create)
                    ser.Serialize(fs, obj)
                End Using
            Catch ex As Exception
                serr = ex.Message
            End Try
        End Sub
        ''' <summary>
        ''' Returns the default of t (Nothing for a list) when the file is missing or reading fails,
        ''' with the reason in serr.
        ''' </summary>
        Public Shared Function DeSerailizeFromFile(Of t)(path As String, ByRef serr As String) As t
            Dim obj As t
            Try
                If File.Exists(path) Then
                    Dim ser As New XmlSerializer(GetType(t))
                    Using fs As New FileStream(path, FileMode.Open)
                        obj = ser.Deserialize(fs)
                        Return obj
                    End Using
                Else
                    serr = "File does not exist"
                End If
            Catch ex As Exception
                serr = ex.Message
            End Try
        End Function

    End Class
    ''' <summary>
    ''' Server entry. Its validation relies on the ValidityObject base and the Required attribute on
    ''' Address.
    ''' </summary>
    Public Class ServerIP
        Inherits ValidityObject
        Private _Server As String
        Private _IpAddress As String
        Private _Alias As String

        Public Property IsDefault As Boolean
        Public Property sAlias As String
            Get
                Return _Alias
            End Get
            Set(value As String)
                _Alias = value
            End Set
        End Property
        Public Sub New()
        End Sub
        Public Sub New(Server As String, IpAddress As String, salias As String)
            _Server = Server
            _IpAddress = IpAddress
            _Alias = salias
        End Sub
        Public Property Server As String
            Get
                Return _Server
            End Get
            Set(value As String)
                _Server = value
            End Set
        End Property
        <Required(ErrorMessage:="Please enter an address")>
        Public Property Address As String
            Get
                Return _IpAddress
            End Get
            Set(value As String)
                _IpAddress = value
            End Set
        End Property
        Public ReadOnly Property ConnectString As String
            Get
                Return _IpAddress & If(String.IsNullOrEmpty(Server), "", "\" & Server)
            End Get
        End Property
        ''' <summary>
        ''' Two entries are equal when their aliases match, whatever their addresses. A non-ServerIP
        ''' argument makes DirectCast throw InvalidCastException.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim sip = DirectCast(obj, ServerIP)
            If sip._Alias = _Alias Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' A value without a backslash leaves both fields unchanged and sets serr. Parts after the
        ''' second are ignored.
        ''' </summary>
        Public Sub SetServerandAddress(value As String, ByRef serr As String)
            Dim l = value.Split("\")
            If l.Count > 1 Then
                Address = l(0)
                Server = l(1)
            Else
                serr = "Server Name  must include \"
            End If
        End Sub
    End Class

End Class
