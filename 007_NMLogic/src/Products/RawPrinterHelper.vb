' Sends raw bytes straight to a named Windows printer through the print spooler API. OpenPrint
' opens the printer, starts a RAW document and a page, and records success in PrinterOpen, and
' ClosePrint undoes those steps in reverse. Each send method opens the printer, copies its bytes
' into unmanaged memory, writes them, frees the memory and closes the printer, so every call is
' one complete single-page document. The bytes come from PrinterTanslate, from the given string,
' or from both.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Namespace Products
Public Class RawPrinterHelper
    ' Structure and API declarions:
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Public Class DOCINFOA
        <MarshalAs(UnmanagedType.LPStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPStr)> Public pDataType As String
    End Class

    ''' <summary>
    ''' OpenPrinterA fills hPrinter through the ByRef argument; the last argument is passed as
    ''' IntPtr.Zero by OpenPrint.
    ''' </summary>
    <DllImport("winspool.Drv", EntryPoint:="OpenPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function OpenPrinter(<MarshalAs(UnmanagedType.LPStr)> ByVal szPrinter As String, ByRef hPrinter As IntPtr, ByVal pd As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="ClosePrinter", SetLastError:=True, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="StartDocPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal level As Int32, _
        <[In](), MarshalAs(UnmanagedType.LPStruct)> ByVal di As DOCINFOA) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="EndDocPrinter", SetLastError:=True, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="StartPagePrinter", SetLastError:=True, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="EndPagePrinter", SetLastError:=True, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' dwWritten returns how many bytes the spooler took; InitPrinter only writes it to debug
    ''' output, and the other callers ignore it.
    ''' </summary>
    <DllImport("winspool.Drv", EntryPoint:="WritePrinter", SetLastError:=True, _
        ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, _
        ByVal dwCount As Int32, ByRef dwWritten As Int32) As Boolean
    End Function

    Private hPrinter As IntPtr = New IntPtr(0) ' The printer handle.
    Private di As New DOCINFOA() ' Describes your document (name, port, data type).
    ''' <summary>
    ''' True only after OpenPrinter, StartDocPrinter and StartPagePrinter have all succeeded; it
    ''' guards ClosePrint and makes OpenPrint return early.
    ''' </summary>
    Private PrinterOpen As Boolean = False ' do we have an open printer object handle?
    Private _pt As New PrinterTanslate
    ''' <summary>
    ''' Sends the PrinterTanslate initialisation bytes as a document of their own. The unmanaged
    ''' copy is made before the open and freed afterwards in either case, and the result is False
    ''' when the printer cannot be opened.
    ''' </summary>
    Public Function InitPrinter(ByVal szPrinterName As String) As Boolean
        Dim Bytes() As Byte = _pt.Initprinter
        Dim pBytes As IntPtr
        pBytes = Marshal.AllocHGlobal(Bytes.Length) ' Allocate memory for that block of bytes.

        Marshal.Copy(Bytes, 0, pBytes, Bytes.Length)
        Dim dwCount As Integer = 0
        Dim bSuccess As Boolean
        If OpenPrint(szPrinterName) Then
            bSuccess = WritePrinter(hPrinter, pBytes, Bytes.Length, dwCount)
            System.Diagnostics.Debug.WriteLine(dwCount)
            ClosePrint()
        End If
        Marshal.FreeHGlobal(pBytes)
        Return bSuccess
    End Function
    Public ReadOnly Property PrinterIsOpen() As Boolean
        Get
            Return PrinterOpen
        End Get
    End Property
    ''' <summary>
    ''' When a handle is already open it is reused and True is returned. Otherwise each stage runs
    ''' only if the one before it succeeded, and on failure the completed stages are undone: a
    ''' failed StartPagePrinter ends the document, and the handle is closed whenever PrinterOpen
    ''' stayed False.
    ''' </summary>
    Public Function OpenPrint(ByVal szPrinterName As String) As Boolean
        If PrinterOpen Then
            Return PrinterOpen
        End If
        di.pDocName = ".NET RAW Document" ' Name your document.
            di.pDataType = "RAW" ' data type. "RAW" means your document is already formatted.

            ' Open the printer.
            If OpenPrinter(szPrinterName.Normalize(), hPrinter, IntPtr.Zero) Then ' handle to printer object
            ' Start a document. (level 1 means the document information includes a pointer to a string
            ' that names the output file and a pointer to a string that specifies the data format.)
            If StartDocPrinter(hPrinter, 1, di) Then
                ' Start a page.
                If StartPagePrinter(hPrinter) Then

                    PrinterOpen = True
                Else
                    EndDocPrinter(hPrinter)
                End If

                'cant close the printer after page completed
            End If
            If Not PrinterOpen Then
                ClosePrinter(hPrinter)
            End If
        End If
        Return PrinterOpen
    End Function
    ''' <summary>
    ''' Ends the page and then the document before closing the handle, the reverse of OpenPrint;
    ''' does nothing when no printer is open.
    ''' </summary>
    Public Sub ClosePrint()
        If Not PrinterOpen Then

            Exit Sub
        End If
        ' End the page.
        EndPagePrinter(hPrinter)
        ' Inform the printer that the document is ending.
        EndDocPrinter(hPrinter)

        ' Close the printer.
        ClosePrinter(hPrinter)
        PrinterOpen = False

    End Sub
    ''' <summary>
    ''' Adds an unmanaged copy of the ByteHelper bytes for WritePrinter. Each MarshallGetPtr must be
    ''' followed by freememory before the next call, because Ptr keeps only the latest block.
    ''' </summary>
    Public Class Marshallling
        Inherits ByteHelper

        Public Ptr As IntPtr
        ''' <summary>
        ''' Reads the current byte count, so all bytes must be appended before MarshallGetPtr for
        ''' the copy and the count passed to WritePrinter to agree.
        ''' </summary>
        Public ReadOnly Property Length As Integer
            Get
                Return Bytes.Length
            End Get
        End Property
        Public Sub New()
        End Sub

        Public Sub New(ByVal bytes() As Byte)
            MyBase.New(bytes)
        End Sub

        Public Function MarshallGetPtr() As IntPtr

            Ptr = Marshal.AllocHGlobal(Bytes.Length) ' Allocate memory for that block of bytes.

            Marshal.Copy(Bytes, 0, Ptr, Bytes.Length)
            Return Ptr
        End Function
        Public Sub freememory()
            Marshal.FreeHGlobal(Ptr)

        End Sub
    End Class
    ''' <summary>
    ''' Prints the PrinterTanslate raster bytes as one document, and returns False without writing
    ''' when the printer cannot be opened. Because it ends with ClosePrint, a handle opened earlier
    ''' through OpenPrint is closed too.
    ''' </summary>
    Public Function SendBitmapToPrinter(ByVal szPrinterName As String) As Boolean
        Dim bSuccess As Boolean
        If OpenPrint(szPrinterName) Then
            Dim p As New Marshallling(_pt.printraster())
            Dim pBytes As IntPtr = p.MarshallGetPtr
            Dim dwcount As Integer
            bSuccess = WritePrinter(hPrinter, pBytes, p.Length, dwcount)
            p.freememory()
            ClosePrint()
        Else
            Return False
        End If
        Return bSuccess

    End Function
    ''' <summary>
    ''' Same sequence as SendBitmapToPrinter, using the PrinterTanslate bitmap bytes instead.
    ''' </summary>
    Public Function Printerbmp(ByVal szPrinterName As String) As Boolean
        Dim bSuccess As Boolean
        If OpenPrint(szPrinterName) Then
            Dim p As New Marshallling(_pt.printbmp())
            Dim pBytes As IntPtr = p.MarshallGetPtr
            Dim dwcount As Integer
            bSuccess = WritePrinter(hPrinter, pBytes, p.Length, dwcount)
            p.freememory()
            ClosePrint()
        Else
            Return False
        End If
        Return bSuccess
    End Function
    ''' <summary>
    ''' Puts the initialisation bytes in front of the string, so the reset and the text go out in a
    ''' single write.
    ''' </summary>
    Public Function SendStringInitialise(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim bSuccess As Boolean
        If OpenPrint(szPrinterName) Then
            Dim p As New Marshallling(_pt.Initprinter())
            p.Append(szString)
            Dim pBytes As IntPtr = p.MarshallGetPtr
            Dim dwcount As Integer
            bSuccess = WritePrinter(hPrinter, pBytes, p.Length, dwcount)
            p.freememory()
            ClosePrint()
        Else
            Return False
        End If
        Return bSuccess

    End Function
    ''' <summary>
    ''' Same as SendStringInitialise but sends only the string's bytes, with no initialisation
    ''' prefix.
    ''' </summary>
    Public Function SendString(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim bSuccess As Boolean
        If OpenPrint(szPrinterName) Then
            Dim p As New Marshallling()
            p.Append(szString)

            Dim pBytes As IntPtr = p.MarshallGetPtr
            Dim dwcount As Integer
            bSuccess = WritePrinter(hPrinter, pBytes, p.Length, dwcount)
            p.freememory()

            ClosePrint()
        Else
            Return False
        End If
        Return bSuccess

    End Function

End Class
End Namespace
