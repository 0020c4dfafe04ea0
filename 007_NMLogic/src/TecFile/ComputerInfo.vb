' Gathers a short hardware fingerprint of the running machine: a MAC address, the system
' manufacturer, the model and the system type. Callers construct the object, call Init to fill the
' four private fields, then read them through properties that cut each value to at most 40
' characters. Init reads the MAC from the .NET network interface list and the other three values
' from a WMI query, falling back to the Linux DMI files and the OS bitness when WMI throws
' NotImplementedException.
Imports System
Imports System.Linq
Imports System.Management




Namespace TecFile

Public Class ComputerInfo

    ''' <summary>
    ''' Fields start as empty strings so the getters, which take Length in getmax40, return an empty
    ''' string when read before Init.
    ''' </summary>
    Private _macid As String = ""
    Private _manufacturerName As String = ""
    Private _Model As String = ""
    Private _SystemType As String = ""

    Public Sub New()
    End Sub

    Public Property macid() As String
        Get
            Return getmax40(_macid)
        End Get
        Set(ByVal value As String)
            _macid = value
        End Set
    End Property
    ''' <summary>
    ''' Truncates on read, not on write, so the full text stays stored; a 45-character model returns
    ''' its first 40 characters, and a 40-character one comes back unchanged.
    ''' </summary>
    Private Function getmax40(ByVal str As String) As String
        If str.Length > 40 Then
            Return str.Substring(0, 40)
        Else
            Return str
        End If
    End Function
    Public Property manufacturerName() As String
        Get
            Return getmax40(_manufacturerName)
        End Get
        Set(ByVal value As String)
            _manufacturerName = value
        End Set
    End Property
    Public Property Model() As String
        Get
            Return getmax40(_Model)
        End Get
        Set(ByVal value As String)
            _Model = value
        End Set
    End Property
    Public Property SystemType() As String
        Get
            Return getmax40(_SystemType)
        End Get
        Set(ByVal value As String)
            _SystemType = value
        End Set
    End Property

    Public Sub Init()
        Dim str As String = ""

        Dim nics() As System.Net.NetworkInformation.NetworkInterface
        nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

        ' Takes the first interface whose physical address text is non-empty, so interfaces with
        ' an empty address are skipped; if none has one, macid keeps its previous value.
        For Each nic As System.Net.NetworkInformation.NetworkInterface In nics
            str = nic.GetPhysicalAddress().ToString()
            If str <> "" Then
                macid = str
                Exit For
            End If
        Next nic

        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
            ' Each returned row overwrites all three values, so with several rows the last one
            ' wins; only NotImplementedException is caught, so other WMI errors reach the caller.
            For Each queryObj As ManagementBaseObject In searcher.Get()
                manufacturerName = queryObj("manufacturer").ToString()
                Model = queryObj("model").ToString()
                SystemType = queryObj("systemtype").ToString()
            Next queryObj
        Catch ex As NotImplementedException
            ' Mono has no WMI: the same three values come from the DMI table and the OS.
            manufacturerName = ReadDmi("sys_vendor")
            Model = ReadDmi("product_name")
            ' Only the bitness is known here, so SystemType becomes one of two fixed labels.
            SystemType = If(Environment.Is64BitOperatingSystem, "x64-based PC", "X86-based PC")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text of a file under /sys/class/dmi/id with surrounding whitespace such as the
    ''' final newline trimmed, or an empty string when the file does not exist.
    ''' </summary>
    Private Shared Function ReadDmi(name As String) As String
        Dim f = IO.Path.Combine("/sys/class/dmi/id", name)
        If IO.File.Exists(f) Then Return IO.File.ReadAllText(f).Trim()
        Return ""
    End Function

    ''' <summary>
    ''' Plain holder for the same four values; unlike the outer class its getters return the stored
    ''' text as is, with no 40-character cut.
    ''' </summary>
    Public Class FileResultInfo

        Private _macid As String
        Public Property macid() As String
            Get
                Return _macid
            End Get
            Set(ByVal value As String)
                _macid = value
            End Set
        End Property
        Private _manufacturerName As String
        Public Property manufacturerName() As String
            Get
                Return _manufacturerName
            End Get
            Set(ByVal value As String)
                _manufacturerName = value
            End Set
        End Property
        Private _Model As String
        Public Property Model() As String
            Get
                Return _Model
            End Get
            Set(ByVal value As String)
                _Model = value
            End Set
        End Property
        Private _SystemType As String
        Public Property SystemType() As String
            Get
                Return _SystemType
            End Get
            Set(ByVal value As String)
                _SystemType = value
            End Set
        End Property
    End Class
End Class

End Namespace
