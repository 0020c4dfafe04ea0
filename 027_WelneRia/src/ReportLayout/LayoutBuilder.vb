' Builds DevExpress XtraReports bands from a set of column definitions. Callers register columns
' with AddColumns, groups with AddGroup and summed fields with AddSummaryInfo, then call
' BuildPageHeaders, BuildDetails, BuildGroups and BuidReportFooter. The first header or detail
' build hides grouped columns and computes widths and lefts once, starting after the first group's
' indent; columns added after that point are not laid out. The summary list is passed to each
' group and to the report footer, which use it to create sum labels.
Imports DevExpress.XtraReports.UI
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting

Namespace ReportLayout
Public Class LayoutBuilder
    'Used to create a report band.
    Dim _rpt As XtraReport
    ''' <summary>
    ''' Kept in the order added; the first entry's LeftPos sets where detail columns start.
    ''' </summary>
    Dim _Groups As New List(Of GroupInfo)
    ''' <summary>
    ''' Keyed by field name, so registering the same field twice makes Dictionary.Add throw.
    ''' </summary>
    Dim _dictColumns As New Dictionary(Of String, RptColumn)
    ''' <summary>
    ''' Makes initColumnwidths run its layout only once, however many build methods call it.
    ''' </summary>
    Dim _widthsInitialised As Boolean
    Dim _ReportFooter As New ReportFooter(Me)
    Dim _lstSummary As New List(Of Summarylinfo)
    Public Shared COTEXTDARKER As Color = Color.FromArgb(40, 40, 40)
    Public Shared COTEXTDARKISH As Color = Color.FromArgb(95, 95, 95)
    Public Shared COLBACKLIGHT As Color = Color.FromArgb(235, 235, 235)
    Public Shared COLGROUPFOOTER As Color = Color.FromArgb(230, 230, 230)
    Public Shared COLREPORTFOOTER As Color = Color.FromArgb(180, 230, 230)

    ''' <summary>
    ''' Describes one summed field. It is positioned either from a registered RptColumn or, when no
    ''' column is given, from an existing XRLabel.
    ''' </summary>
    Class Summarylinfo
        Dim _FieldName As String
        Dim _XRLabel As XRLabel
        Dim Col As RptColumn
        ''' <summary>
        ''' Used as the label's top offset and subtracted twice from the band height, giving equal
        ''' space above and below.
        ''' </summary>
        Private _TopBottomMargin As Object = 4


        Sub New(col As RptColumn)
            Me.Col = col
        End Sub

        ReadOnly Property Header As String
            Get
                If Not (Col Is Nothing) Then
                    Return Col.Header
                Else
                    Return _FieldName
                End If
            End Get
        End Property

        Public Sub New(FieldName As String, XRLabel As XRLabel)
            _FieldName = FieldName
            _XRLabel = XRLabel
        End Sub

        ReadOnly Property FieldName As String
            Get
                If Not (Col Is Nothing) Then
                    Return Col.FieldName
                Else
                    Return _FieldName
                End If
            End Get
        End Property
        ''' <summary>
        ''' A column-based label starts 10 units into its column and is 13 narrower. For a column at
        ''' 102 with width 200, the label sits at 112 with width 187. A label-based entry starts 5
        ''' units left of its label and is 5 units wider.
        ''' </summary>
        ReadOnly Property Leftf As Single
            Get
                If Col Is Nothing Then
                    Return _XRLabel.LeftF - 5.0F
                Else
                    Return Col.Left + 10
                End If
            End Get
        End Property

        ReadOnly Property Widthf As Single
            Get
                If Col Is Nothing Then
                    Return _XRLabel.WidthF + 5
                Else
                    Return Col.Width - 13
                End If
            End Get
        End Property

        ''' <summary>
        ''' Adds a bordered, right-aligned label to the band. Its text is bound to the field and
        ''' summed over the scope given by sr. With heightf 25 and the default margin of 4, the
        ''' label sits at top 4 and is 17 high.
        ''' </summary>
        Friend Sub CreateLabel(band As Band, bindingsource As BindingSource, ByVal heightf As Single, ByVal sr As SummaryRunning)
            Const func As SummaryFunc = SummaryFunc.Sum
            Dim xrlabel As New XRLabel


            band.Controls.Add(xrlabel)
            xrlabel.Summary.Func = SummaryFunc.Sum
            xrlabel.Summary.Func = func
            xrlabel.Summary.Running = sr
            xrlabel.Summary.FormatString = ""

            xrlabel.TopF = TopBottomMargin
            xrlabel.LeftF = Leftf
            xrlabel.AutoWidth = False
            xrlabel.TextAlignment = TextAlignment.MiddleRight

            xrlabel.WidthF = Widthf

            xrlabel.Font = GridFont
            ' The summary sums whatever this binding yields for each row in the scope.
            xrlabel.DataBindings.Add("Text", bindingsource, FieldName)
            xrlabel.BackColor = Color.White
            xrlabel.HeightF = heightf - TopBottomMargin * 2

            ' BorderSide values are distinct flags, so adding them draws a box on all four sides.
            xrlabel.Borders = DevExpress.XtraPrinting.BorderSide.Left + DevExpress.XtraPrinting.BorderSide.Right + DevExpress.XtraPrinting.BorderSide.Top + DevExpress.XtraPrinting.BorderSide.Bottom
            xrlabel.BorderWidth = 1.0F
            xrlabel.BorderColor = Color.DarkGray


            xrlabel.WordWrap = False
        End Sub

        Public Property TopBottomMargin()
            Get
                Return _TopBottomMargin
            End Get
            Set(value)
                _TopBottomMargin = value
            End Set
        End Property
    End Class

    Public Class RptColumn
        Inherits Column

        Sub New(FieldName As String, Index As Integer, RelativeWidth As Integer, Optional Header As String = "", Optional Format As String = "")
            MyBase.New(FieldName, Index, RelativeWidth, Header, Format)
        End Sub

        Property TextVisible As Boolean = True
        Property Hideheader As Boolean
    End Class

    Public Sub New(rpt As XtraReport)
        _rpt = rpt
    End Sub

    ''' <summary>
    ''' Lists field names in dictionary order, including hidden columns.
    ''' </summary>
    Public ReadOnly Property ColumnFieldNames As List(Of String)
        Get
            Dim lst As New List(Of String)
            For Each Col In _dictColumns.Values
                lst.Add(Col.FieldName)
            Next
            Return lst
        End Get
    End Property

    ''' <summary>
    ''' Lists headers in the same order as ColumnFieldNames; LayoutCreator.GetCSVHeader uses these
    ''' as CSV headings.
    ''' </summary>
    Public ReadOnly Property ColumnNames As List(Of String)
        Get
            Dim lst As New List(Of String)
            For Each Col In _dictColumns.Values
                lst.Add(Col.Header)
            Next
            Return lst
        End Get
    End Property


    ''' <summary>
    ''' A new Font instance is created on every read.
    ''' </summary>
    Shared ReadOnly Property GridFont As Font
        Get
            Return New Font("Tahoma", 8.15F, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        End Get
    End Property
    Shared ReadOnly Property GridFontBold As Font
        Get
            Return New Font("Tahoma", 8.15F, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End Get
    End Property

    ''' <summary>
    ''' The label's position comes from the column registered under this field name; GetColumn gives
    ''' Nothing when no column is registered under that name.
    ''' </summary>
    Public Function AddSummaryInfo(fieldName As String) As Summarylinfo
        Dim Col = GetColumn(fieldName)
        Dim sum = New Summarylinfo(Col)
        _lstSummary.Add(sum)
        Return sum
    End Function

    ''' <summary>
    ''' Used for fields without a registered column; the label's position comes from xrlable.
    ''' </summary>
    Public Function AddSummaryInfo(ByVal fieldName As String, xrlable As XRLabel) As Summarylinfo
        Dim sum = New Summarylinfo(fieldName, xrlable)
        _lstSummary.Add(sum)
        Return sum
    End Function


    Public ReadOnly Property Groups As List(Of GroupInfo)
        Get
            Return _Groups
        End Get
    End Property

    ''' <summary>
    ''' Printable page width less 3. For example, PageWidth 850 with left and right margins of 100
    ''' gives 647.
    ''' </summary>
    Public ReadOnly Property RPTWid As Integer
        Get
            Return _rpt.PageWidth - _rpt.Margins.Left - _rpt.Margins.Right - 3
        End Get
    End Property

    Public ReadOnly Property Report As XtraReport
        Get
            Return _rpt
        End Get
    End Property

    Public Function AddGroup(GroupFieldName As String) As GroupInfo
        Dim g As New GroupInfo(GroupFieldName, Me)
        _Groups.Add(g)
        Return g
    End Function

    ''' <summary>
    ''' Each group builds its header with the full printable width and the shared summary list.
    ''' AddSummaryInfo must therefore be called before this.
    ''' </summary>
    Public Sub BuildGroups(bs As BindingSource)
        For Each Grp In _Groups
            Grp.CreateHeader(RPTWid, _rpt, bs, _lstSummary)
        Next
    End Sub

    Public Function AddColumns(FieldName As String, RelativeWidth As Integer, Optional Header As String = "", Optional Format As String = "") As RptColumn
        ' The count is taken before adding, so the first column gets Index -1 and the second gets
        ' 0.
        Dim Index = _dictColumns.Count - 1
        Dim col = New RptColumn(FieldName, Index, RelativeWidth, Header, Format)
        _dictColumns.Add(FieldName, col)
        Return _dictColumns(FieldName)
    End Function

    ''' <summary>
    ''' Detail columns are indented to the first group's LeftPos, or start at 2 when there are no
    ''' groups.
    ''' </summary>
    Protected Overridable ReadOnly Property DetailStart As Integer
        Get
            If _Groups.Count > 0 Then
                Dim grp = _Groups(0)
                Return grp.LeftPos
            Else
                Return 2
            End If
        End Get
    End Property

    Private Sub initColumnwidths()
        If Not _widthsInitialised Then
            ' Grouped columns are hidden before the width split, so the remaining columns share
            ' their space.
            RemoveGroupedColumns()

            Call Column.SetWidthsandLefts(New Point(DetailStart, 0), RPTWid - DetailStart, _dictColumns)

            _widthsInitialised = True
        End If
    End Sub


    ''' <summary>
    ''' Adds one bound label per column that is both visible and TextVisible. Columns with
    ''' TextVisible off still take up width but show nothing. When no band is passed, a new
    ''' DetailBand is added to the report and kept together.
    ''' </summary>
    Public Sub BuildDetails(bindingsource As BindingSource, Optional det As DetailBand = Nothing)
        initColumnwidths()

        If det Is Nothing Then
            det = New DetailBand
            _rpt.Bands.Add(det)
            det.KeepTogether = True
        End If
        For Each Col In _dictColumns.Values
            If Col.TextVisible And Col.ColumnVisible Then
                Dim xrDetail As New XRLabel
                ' The "{0}" format shows the field's plain text form.
                xrDetail.DataBindings.Add("Text", bindingsource, Col.FieldName, "{0}")
                det.Controls.Add(xrDetail)
                xrDetail.WidthF = Col.Width
                xrDetail.LeftF = Col.Left
                xrDetail.Font = GridFont

                ' Reassigned for each label, so the band ends up as high as the last label added.
                det.HeightF = xrDetail.HeightF

                Select Case Col.FieldOrientation
                    Case Column.Orientation.Right
                        xrDetail.TextAlignment = TextAlignment.MiddleRight
                    Case Column.Orientation.Left
                        xrDetail.TextAlignment = TextAlignment.MiddleLeft
                    Case Column.Orientation.Centre
                        xrDetail.TextAlignment = TextAlignment.MiddleCenter
                End Select
                xrDetail.BackColor = Color.White
                xrDetail.ForeColor = COTEXTDARKISH
                xrDetail.Padding = New PaddingInfo(1, 0, 0, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds bold header labels for visible columns. A column with Hideheader set keeps its space,
    ''' but its header is left blank. When no band is passed, a new PageHeaderBand is added to the
    ''' report.
    ''' </summary>
    Public Sub BuildPageHeaders(Optional ByVal Header As PageHeaderBand = Nothing)
        initColumnwidths()

        If Header Is Nothing Then
            Header = New PageHeaderBand
            _rpt.Bands.Add(Header)
        End If

        For Each Col In _dictColumns.Values
            If Col.ColumnVisible Then
                If Not Col.Hideheader Then
                    Dim xrheader As New XRLabel
                    xrheader.Text = Col.Header
                    Header.Controls.Add(xrheader)
                    xrheader.WidthF = Col.Width
                    xrheader.LeftF = Col.Left
                    xrheader.Font = GridFontBold
                    Header.HeightF = xrheader.HeightF
                    Select Case Col.HeaderOrientation
                        Case Column.Orientation.Right
                            xrheader.TextAlignment = TextAlignment.MiddleRight
                        Case Column.Orientation.Left
                            xrheader.TextAlignment = TextAlignment.MiddleLeft
                        Case Column.Orientation.Centre
                            xrheader.TextAlignment = TextAlignment.MiddleCenter
                    End Select
                    xrheader.BackColor = Color.White
                    xrheader.ForeColor = Color.Black
                    xrheader.Padding = New PaddingInfo(1, 0, 0, 0)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overridable, so subclasses can keep grouped columns visible or hide other columns.
    ''' </summary>
    Protected Overridable Sub RemoveGroupedColumns()
        'dont really need to show as detail as well,if grouped.
        For Each Group In _Groups
            If _dictColumns.ContainsKey(Group.FieldName) Then
                _dictColumns(Group.FieldName).ColumnVisible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty or unregistered field name.
    ''' </summary>
    Friend Function GetColumn(fieldname As String) As RptColumn
        Dim Col As RptColumn
        If fieldname <> "" Then
            If _dictColumns.ContainsKey(fieldname) Then
                Col = _dictColumns(fieldname)
            Else
            End If
        Else
        End If
        Return Col
    End Function

    ''' <summary>
    ''' The footer receives the printable width and the same summary list the groups use.
    ''' </summary>
    Public Sub BuidReportFooter(ByVal bs As BindingSource)
        _ReportFooter.CreateFooter(RPTWid, _rpt, bs, _lstSummary)
    End Sub
End Class
End Namespace
