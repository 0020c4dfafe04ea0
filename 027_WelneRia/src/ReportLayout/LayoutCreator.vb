' Base for report creators tied to a report type t. The constructor wraps the report in a
' LayoutBuilder, stores the report and its info, then calls the subclass's SetDataSourceandsort,
' so that override runs before the subclass's own constructor body. Subclasses supply the layout
' and the CSV body. GetCSVHeader joins the builder's column headers with commas and ends with a
' blank line.
Imports WelneRia.Messaging

Namespace ReportLayout
Public MustInherit Class LayoutCreator(Of t As DevExpress.XtraReports.UI.XtraReport)
    Implements CSVAttachmentCreator.ICSVCreator

    Protected rb As LayoutBuilder

    Public MustOverride Sub BuildGroupandDetails()
    Public MustOverride Function GetCSVString() As String Implements CSVAttachmentCreator.ICSVCreator.GetCSVString
    Protected MustOverride Sub SetDataSourceandsort()

    Public Sub New(rpt As t, ri As ReportInfoRI)
        rb = New LayoutBuilder(rpt)
        Me.rpt = rpt
        _ri = ri
        SetDataSourceandsort()
    End Sub

    Protected rpt As t
    Protected _ri As ReportInfoRI

    Protected Overridable Function GetCSVHeader() As String
        Dim s As String = ""
        Dim icol As Integer = 0
        For Each Heading In rb.ColumnNames
            If icol = 0 Then
                s &= Heading
            Else
                s &= "," & Heading
            End If
            icol += 1
        Next
        s &= vbNewLine & vbNewLine
        Return s
    End Function
End Class
End Namespace
