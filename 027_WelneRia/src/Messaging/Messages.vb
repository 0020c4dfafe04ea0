' Builds email messages and their attachments for report delivery. Each attachment creator renders
' its source to bytes in a MemoryStream: a printable component or an XtraReport becomes PDF, and a
' CSV builder becomes ASCII text. It wraps them as a named System.Net.Mail.Attachment, and each
' CreateAttachment call renders afresh. ReportSeviceMessage and EmailBase supply subject,
' recipients, body and attachment creators through IMessage. ReportSeviceMessage reads its values
' from a ReportInfo, and EmailBase simply stores what it is given.
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevEx = DevExpress.XtraPrinting
Imports DevExReports = DevExpress.XtraReports

Namespace Messaging
Public Class PcLinkAttachmentCreator
    Implements ALTEVIA.Email.IAttachmentCreator

    ''' <summary>
    ''' Link built once in the constructor and reused for every export.
    ''' </summary>
    Protected _pc As PrintableComponentLink
    Private _rptFilename As String

    Friend Sub New(ByVal rptFileName As String, ByVal cp As IPrintable, ByVal islandscape As Boolean, Optional ByVal margin As Margins = Nothing)
        _pc = ComponectLinkCreator.CreatePrintableComponent(cp, islandscape, margin)
        _rptFilename = rptFileName
    End Sub

    Public Function CreateAttachment() As System.Net.Mail.Attachment Implements ALTEVIA.Email.IAttachmentCreator.CreateAttachment
        Dim ms As New IO.MemoryStream()


        ' Renders the PDF into memory. The stream is rewound afterwards so the attachment reads it
        ' from the start instead of from its end.
        _pc.ExportToPdf(ms)
        ms.Seek(0, IO.SeekOrigin.Begin)

        ' The file name given to the constructor gets ".pdf" appended, so it should be passed
        ' without an extension.
        CreateAttachment = New System.Net.Mail.Attachment(ms, _rptFilename & ".pdf", "application/pdf")
        'create file for debugging purposses

#If DEBUG Then
        ' Debug builds also write the PDF to a file, and any error from that write is swallowed so
        ' attachment creation still succeeds.
        Try
            _pc.ExportToPdf(_rptFilename & ".pdf")
        Catch ex As Exception
        End Try
#End If


    End Function
    Public ReadOnly Property PC() As PrintableComponentLink
        Get
            Return _pc
        End Get
    End Property

    ''' <summary>
    ''' The setter ignores its value, so the name stays the one given to the constructor.
    ''' </summary>
    Public Property Name() As String Implements ALTEVIA.Email.IAttachmentCreator.Name
        Get
            Return _rptFilename
        End Get
        Set(ByVal value As String)

        End Set
    End Property
End Class

Public Class ReportAttachmentCreator
    Implements ALTEVIA.Email.IAttachmentCreator

    Private _rep As DevExReports.UI.XtraReport
    Private _reportName As String
    Friend Sub New(ByVal rep As DevExReports.UI.XtraReport, ByVal reportName As String)
        _rep = rep
        _reportName = reportName
    End Sub
    Public Property Name() As String Implements ALTEVIA.Email.IAttachmentCreator.Name
        Get
            Return _reportName
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Function CreateAttachment() As System.Net.Mail.Attachment Implements ALTEVIA.Email.IAttachmentCreator.CreateAttachment
        Dim ms As New System.IO.MemoryStream()


        ' The XtraReport is exported to PDF with no export options.
        _rep.ExportToPdf(ms, Nothing)
        ms.Seek(0, IO.SeekOrigin.Begin)

        CreateAttachment = New System.Net.Mail.Attachment(ms, _reportName & ".pdf", "application/pdf")

    End Function
End Class

Public Class CSVAttachmentCreator
    Implements ALTEVIA.Email.IAttachmentCreator
    Private _csvb As ICSVCreator
    Private _reportName As String
    Friend Sub New(ByVal csvb As ICSVCreator, ByVal reportName As String)
        _csvb = csvb
        _reportName = reportName
    End Sub


    Public Function CreateAttachment() As System.Net.Mail.Attachment Implements ALTEVIA.Email.IAttachmentCreator.CreateAttachment

        Dim str1 As String = _csvb.GetCSVString

        ' ASCII encoding replaces any non-ASCII character with '?', so the CSV text should be
        ' plain ASCII.
        Dim arr() As Byte = System.Text.Encoding.ASCII.GetBytes(str1)
        Dim ms As New IO.MemoryStream(arr)


        ms.Seek(0, IO.SeekOrigin.Begin)

        ' The name gets ".csv" appended, and the attachment carries the application/csv content
        ' type.
        Return New System.Net.Mail.Attachment(ms, _reportName & ".csv", "application/csv")
    End Function

    Public Property Name() As String Implements ALTEVIA.Email.IAttachmentCreator.Name
        Get
            Return _reportName
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Overwrites sfilename with str. On success serr is set to an empty string, and on failure it
    ''' holds the exception message.
    ''' </summary>
    Public Shared Sub CreatFile(ByVal str As String, ByVal sfilename As String, ByRef serr As String)

        Try
            ' Deleting first means the appending writer below starts from an empty file.
            If System.IO.File.Exists(sfilename) Then
                System.IO.File.Delete(sfilename)
            End If
            Dim sw As New System.IO.StreamWriter(sfilename, True)
            sw.Flush()
            sw.Write(str)
            sw.Close()
            serr = ""
        Catch ex As Exception
            serr = ex.Message
        End Try

    End Sub

    Public Interface ICSVCreator
        Function GetCSVString() As String
    End Interface

    ''' <summary>
    ''' Wraps a list of CSV objects in a CsvCreator, so the list can be fed to the
    ''' CSVAttachmentCreator constructor.
    ''' </summary>
    Public Function GetCSVCreator(Of t As {CR.CSV.ICSVObject, New})(ByVal lst As List(Of t)) As ICSVCreator

        Return New CsvCreator(Of t)(lst)
    End Function

    Public Class CsvCreator(Of t As {CR.CSV.ICSVObject, New})
        Inherits CR.CSV.CSVBuilder(Of t)
        Implements ICSVCreator
        Public Sub New(ByVal lst As List(Of t))
            MyBase.New(lst)
        End Sub
        ''' <summary>
        ''' Exposes the base builder's CSV text through ICSVCreator.
        ''' </summary>
        Public Overrides Function GetCsvstring() As String Implements ICSVCreator.GetCSVString
            Return MyBase.GetCsvstring()
        End Function
    End Class

End Class

Public Class ComponectLinkCreator

    ''' <summary>
    ''' Each call creates its own PrintingSystem and registers the new link with it before setting
    ''' the page options.
    ''' </summary>
    Public Shared Function CreatePrintableComponent(ByVal cp As IPrintable, ByVal islandscape As Boolean, Optional ByVal margin As Margins = Nothing) As PrintableComponentLink

        Dim printingSystem As New DevEx.PrintingSystem()
        Dim link1 As New PrintableComponentLink()
        printingSystem.Links.Add(link1)


        link1.Landscape = islandscape
        ' Paper is always A4, and only the orientation and margins vary.
        link1.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        If margin Is Nothing Then
            ' With no margins given, 10 is used on each side; System.Drawing.Printing.Margins
            ' counts in hundredths of an inch.
            link1.Margins = New System.Drawing.Printing.Margins(10, 10, 10, 10)
        Else
            link1.Margins = margin
        End If


        link1.Component = cp
        Return link1
    End Function
End Class

Public Class ReportSeviceMessage
    Implements ALTEVIA.Email.IMessage
    Private _lst As New List(Of ALTEVIA.Email.IAttachmentCreator)
    Private _Ri As DAL.OBJ.ReportInfo
    Private _MessageSent As Boolean

    Public Sub New(ByVal ri As DAL.OBJ.ReportInfo)
        _Ri = ri
    End Sub
    Public Property LstAtachmentObjects As List(Of ALTEVIA.Email.IAttachmentCreator) Implements ALTEVIA.Email.IMessage.LstAtachmentObjects
        Get
            Return _lst
        End Get
        Set(ByVal value As List(Of ALTEVIA.Email.IAttachmentCreator))
            _lst = value
        End Set
    End Property

    Public Property Destinations As List(Of String) Implements ALTEVIA.Email.IMessage.Destinations
        Get
            Dim lst As New List(Of String)
            ' Recipients are rebuilt from the report's users on every read, one address per user,
            ' and the setter is ignored.
            For Each rpuser In _Ri.ReportInfoUser_list
                lst.Add(rpuser.NMUser_Parent.Email)
            Next
            Return lst
        End Get
        Set(ByVal value As List(Of String))

        End Set

    End Property

    Public Property Body As String Implements ALTEVIA.Email.IMessage.Body
        Get
            ' The body is always empty, so the message content comes from the attachments.
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property MessageSent As Boolean Implements ALTEVIA.Email.IMessage.MessageSent
        Get
            Return _MessageSent
        End Get
        Set(ByVal value As Boolean)
            _MessageSent = value
        End Set
    End Property

    Public Property Subject As String Implements ALTEVIA.Email.IMessage.Subject
        Get

            ' Subject is the report name, and setting it renames the ReportInfo itself.
            Return _Ri.ReportName
        End Get
        Set(ByVal value As String)
            _Ri.ReportName = value
        End Set
    End Property
    ''' <summary>
    ''' Replaces the same list that LstAtachmentObjects exposes.
    ''' </summary>
    Public WriteOnly Property AttachmentList() As List(Of ALTEVIA.Email.IAttachmentCreator)
        Set(ByVal value As List(Of ALTEVIA.Email.IAttachmentCreator))
            _lst = value
        End Set
    End Property
End Class
''' <summary>
''' Plain holder for message values; all of them stay Nothing or False until set.
''' </summary>
Public Class EmailBase
    Implements ALTEVIA.Email.IMessage
    Private _AtachmentObjects As List(Of ALTEVIA.Email.IAttachmentCreator)
    Private _DestinationList As List(Of String)
    Private _Footer As String
    Private _MessageSent As Boolean
    Private _Subject As String

    Public Property LstAtachmentObjects As List(Of ALTEVIA.Email.IAttachmentCreator) Implements ALTEVIA.Email.IMessage.LstAtachmentObjects
        Get
            Return _AtachmentObjects
        End Get
        Set(ByVal value As List(Of ALTEVIA.Email.IAttachmentCreator))
            _AtachmentObjects = value
        End Set

    End Property

    Public Property Destinations As List(Of String) Implements ALTEVIA.Email.IMessage.Destinations
        Get
            Return _DestinationList
        End Get
        Set(ByVal value As List(Of String))
            _DestinationList = value
        End Set
    End Property

    Public Property Body() As String Implements ALTEVIA.Email.IMessage.Body
        Get
            ' The body is kept in _Footer.
            Return _Footer
        End Get
        Set(ByVal value As String)
            _Footer = value
        End Set
    End Property

    Public Property MessageSent() As Boolean Implements ALTEVIA.Email.IMessage.MessageSent
        Get
            Return _MessageSent
        End Get
        Set(ByVal value As Boolean)
            _MessageSent = value
        End Set
    End Property

    Public Property Subject As String Implements ALTEVIA.Email.IMessage.Subject
        Get
            Return _Subject
        End Get
        Set(ByVal value As String)
            _Subject = value
        End Set
    End Property
End Class
End Namespace
