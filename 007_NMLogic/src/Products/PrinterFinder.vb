' Finds installed printers and pulls IP addresses out of their port names. FindInstalledPrinters
' queries WMI for Win32_Printer and builds one NamePort per printer with its name, cleaned port
' address and local flag. GetIPAddressFromPortName passes the port text through ipSplit, which
' strips non-digit characters from each part, and keeps the result only if IsValidIP accepts it.
Imports System.Management
Imports NMApp.Product.Printing

Namespace Products
Public Class PrinterFinder

    ''' <summary>
    ''' Lists Windows printers through the WMI Win32_Printer class. Where there is no WMI (Mono), the
    ''' print system's printers are listed by name; other WMI failures still throw from scope.Connect.
    ''' </summary>
    Public Function FindInstalledPrinters() As List(Of NamePort)
        Dim printerList As New List(Of NamePort)
        Dim scope As ManagementScope
        Try
            scope = New ManagementScope(ManagementPath.DefaultPath)
            scope.Connect()
        Catch ex As NotImplementedException
            For Each pname As String In Drawing.Printing.PrinterSettings.InstalledPrinters
                printerList.Add(New NamePort(pname))
            Next
            Return printerList
        End Try
        Dim query As New SelectQuery("SELECT * FROM Win32_Printer")
        Using searcher As New ManagementObjectSearcher(scope, query)
        Using printers = searcher.Get
        Dim np As NamePort
        Dim propNames As New List(Of String)
        Dim propObjects As New List(Of Object)
        Dim ip As String

        For Each printer As ManagementObject In printers
            np = New NamePort(CStr(printer("Name")))
            Dim portName As String = CStr(printer.Properties("PortName").Value)
            ' A port name without a usable address gives an empty PortName.
            np.PortName = GetIPAddressFromPortName(portName)
            propNames.Clear()
            propObjects.Clear()
            For Each prop As PropertyData In printer.Properties
                If prop.Name = "PortName" Then
                    Dim split As New ipSplit(CStr(prop.Value))
                    ip = split.IPAddress
                    ' Only a valid address replaces the PortName set above.
                    If IsValidIP(ip) Then
                        np.PortName = ip
                    End If
                End If
                propNames.Add(prop.Name)
                propObjects.Add(prop.Name)
            Next
            If CBool(printer("Local")) Then
                np.IsLocal = True
            Else
                np.IsLocal = False
            End If
            printerList.Add(np)
        Next
        End Using
        End Using

        Return printerList
    End Function

    Public Sub PrintDirect(cm As DAL.OBJ.CurrentMessage)

    End Sub

    Public Shared Function GetIPAddressFromPortName(sportName As String) As String
        Dim split As New ipSplit(sportName)
        If IsValidIP(split.IPAddress) Then
            Return split.IPAddress
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' TryParse alone accepts short forms such as "1" or "10.1". For that reason IPv4 also needs
    ''' more than six characters and four non-empty dotted parts. IPv6 needs a colon and more than
    ''' fifteen characters, so "::1" is rejected.
    ''' </summary>
    Public Shared Function IsValidIP(Address As String) As Boolean
        Dim ip As System.Net.IPAddress = Nothing
        If System.Net.IPAddress.TryParse(Address, ip) Then
            Select Case ip.AddressFamily
                Case System.Net.Sockets.AddressFamily.InterNetwork
                    If Address.Length > 6 And Address.Contains(".") Then
                        Dim parts = Address.Split("."c)
                        ' AndAlso short-circuits, so parts(0) to parts(3) are read only
                        ' when there are exactly four.
                        If parts.Length = 4 AndAlso parts(0).Length > 0 AndAlso parts(1).Length > 0 AndAlso parts(2).Length > 0 AndAlso parts(3).Length > 0 Then
                            Return True
                        End If
                    End If
                Case System.Net.Sockets.AddressFamily.InterNetworkV6
                    If Address.Contains(":") And Address.Length > 15 Then
                        Return True
                    End If
            End Select
        End If
        Return False
    End Function

    Private Class ipSplit
        Inherits NMApp.StringHelpers.DotSplit

        Public Sub New(str As String)
            MyBase.New(str)
            Checkeachelement()
        End Sub

        ''' <summary>
        ''' Keeps in each part only the characters that IsNumeric accepts, in their original order.
        ''' For example, "IP_10" becomes "10" and "abc" becomes an empty part. The number of parts
        ''' never changes.
        ''' </summary>
        Public Sub Checkeachelement()
            Dim digits As String = ""
            Dim cleaned(Sarr.Length - 1) As String
            Dim idx As Integer
            For Each element In Sarr
                digits = ""
                For i = element.Length - 1 To 0 Step -1
                    If IsNumeric(element(i)) Then
                        digits = element(i) & digits
                    End If
                Next
                cleaned(idx) = digits
                idx += 1
            Next
            Sarr = cleaned
        End Sub

        ''' <summary>
        ''' Joins the cleaned parts with dots; with no parts the result is an empty string.
        ''' </summary>
        Public ReadOnly Property IPAddress As String
            Get
                Dim result As String = ""
                Dim count As Integer = 0
                For Each part In Sarr
                    If count > 0 Then
                        result = result & "." & part
                    Else
                        result = part
                    End If
                    count += 1
                Next
                Return result
            End Get
        End Property
    End Class
End Class
End Namespace
