' Switches a report-options panel between two grouping boxes by report type and keeps their item
' lists current. ShowctlsUpdateBuilders picks the visible box: rate reports use the product
' grouping, and every other type uses the property grouping. The property grouping's items are
' rebuilt only when moving into or out of the call-percentage report, which is tracked through a
' stored rtlt. GetItemsChosen and SetItemsChosen copy selections between the matching box and a
' ReportInfo, using the same rate-report test. A details checkbox supplied by the caller is kept
' checked while no product grouping is chosen.
Imports MiveRix

Partial Public Class GroupingControl
    ''' <summary>
    ''' Remembers the report type the property box was last built for, so repeated calls can skip
    ''' rebuilding it.
    ''' </summary>
    Public Class rtlt
        Friend Sub New(rt As NMApp.Reports.ReportTypes)
            Me.rt = rt
        End Sub
        Public Property rt As NMApp.Reports.ReportTypes
        ''' <summary>
        ''' Same mapping as GetLoadType: only RateReport gives Product.
        ''' </summary>
        Friend ReadOnly Property lt As GroupingControl.LoadTypes
            Get
                Select Case Me.rt
                    Case NMApp.Reports.ReportTypes.RateReport
                        Return GroupingControl.LoadTypes.Product
                    Case Else
                        Return GroupingControl.LoadTypes.Other
                End Select
            End Get
        End Property
        ''' <summary>
        ''' True only when the call-percentage status differs between the stored and the new type.
        ''' Stored CallPercentageWeek with any other new type gives True, so the list is rebuilt;
        ''' two different non-call-percentage types give False, because both use the full enum list.
        ''' </summary>
        Public Function Shoulreload(rt As NMApp.Reports.ReportTypes) As Boolean
            If bWasCallperc And rt = NMApp.Reports.ReportTypes.CallPercentageWeek Then
                Return False
            ElseIf Not bWasCallperc And Not rt = NMApp.Reports.ReportTypes.CallPercentageWeek Then
                Return False
            Else
                Return True
            End If
        End Function
        Friend ReadOnly Property bWasCallperc As Boolean
            Get
                Return Me.rt = NMApp.Reports.ReportTypes.CallPercentageWeek
            End Get
        End Property
    End Class
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private _dict As New Dictionary(Of Boolean, rtlt)


    Friend Enum LoadTypes
        Other = 1
        Product = 3
    End Enum
    Private bWasProdLoaded As Boolean
    Private _rtlast As rtlt

    Public Event CheckStateChanged(CheckCount As Integer)
    Public Sub ShowctlsUpdateBuilders(rt As NMApp.Reports.ReportTypes)

        If GetLoadType(rt) = LoadTypes.Other Then
            Me.egbOtherGrouping.Visible = True
            Me.egbProductgrouping.Visible = False
            ' The first report of the other kind always builds the list, and only then is the
            ' tracker created.
            If _rtlast Is Nothing Then
                buildPropertyGroupBox(rt)
                _rtlast = New rtlt(rt)
            ElseIf _rtlast.Shoulreload(rt) Then
                buildPropertyGroupBox(rt)
                ' Records the new type so the next comparison is made against what was just built.
                _rtlast.rt = rt
            End If
        Else
            'hide the other grouping, and move the product grouping to its location
            Me.egbOtherGrouping.Visible = False
            Me.egbProductgrouping.Visible = True
            ' The product box takes the other box's place, so both occupy the same spot on the
            ' panel.
            Me.egbProductgrouping.Location = Me.egbOtherGrouping.Location
            ' The product list is built once per control, so later visits keep the user's checks.
            If bWasProdLoaded = False Then
                Me.egbProductgrouping.Build(Of NMApp.Reports.PGrouping)(Nothing)
                ' A fresh product list starts with every item selected.
                Me.egbProductgrouping.SelectAll()
                bWasProdLoaded = True
            End If
        End If
    End Sub

    Friend Function GetLoadType(rt As NMApp.Reports.ReportTypes) As LoadTypes
        Select Case rt
            Case NMApp.Reports.ReportTypes.RateReport
                'case is rateby product
                Return LoadTypes.Product
            Case Else
                Return LoadTypes.Other
        End Select
    End Function

    Public Sub buildPropertyGroupBox(ByVal rt As NMApp.Reports.ReportTypes)
        Select Case rt
            ' The call-percentage report offers only these twelve groupings, in this order.
            Case NMApp.Reports.ReportTypes.CallPercentageWeek
                'exclude the report callingcardnumbers (it is now an option on the call percentage report)
                Dim l As New List(Of DAL.OBJ.MessageData.PropertyGrouping)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.none)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.weekdays)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.callingcardno)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.hours24)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.areacode)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.callingareaname)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.calloption)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.pricegroup)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.description)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.date)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.time)
                l.Add(DAL.OBJ.MessageData.PropertyGrouping.month)
                Me.egbOtherGrouping.BuildFromEnumList(l)
            Case Else
                ' Every other report type offers every member of the enum.
                Me.egbOtherGrouping.BuildFromEnum(Of DAL.OBJ.MessageData.PropertyGrouping)()
        End Select

    End Sub
    ''' <summary>
    ''' Writes only the field that matches the report type; the other field of ri is left as it was.
    ''' </summary>
    Public Sub GetItemsChosen(ri As DAL.OBJ.ReportInfo)
        If ri.ReportType = NMApp.Reports.ReportTypes.RateReport Then
            ri.GroupInts = Me.egbProductgrouping.EditValue
        Else
            ri.Grouping = Me.egbOtherGrouping.EditValue
        End If
    End Sub
    ''' <summary>
    ''' Mirror of GetItemsChosen: loads the box that the report type uses from the matching
    ''' ReportInfo field.
    ''' </summary>
    Public Sub SetItemsChosen(ri As DAL.OBJ.ReportInfo)
        If ri.ReportType = NMApp.Reports.ReportTypes.RateReport Then
            Me.egbProductgrouping.EditValue = ri.GroupInts
        Else
            Me.egbOtherGrouping.EditValue = ri.Grouping
        End If
    End Sub

    Private Sub GroupingControl_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Both boxes are stretched to the full client width, so whichever one is shown fills the
        ' control.
        Me.egbOtherGrouping.Width = Me.ClientRectangle.Width
        Me.egbProductgrouping.Width = Me.ClientRectangle.Width
    End Sub
    ''' <summary>
    ''' Declared WithEvents so that the CheckedChanged handler below attaches to whatever checkbox
    ''' the caller assigns.
    ''' </summary>
    Private WithEvents _chkShowDetails As CheckBox
    Public Property chkShowDetails As CheckBox
        Get
            Return _chkShowDetails
        End Get
        Set(value As CheckBox)
            _chkShowDetails = value
        End Set
    End Property

    Private Sub egbProductgrouping_CheckStateChanged(CheckCount As Integer) Handles egbProductgrouping.CheckStateChanged
        'when all products are not on show, force choosing headers
        If Not Me._chkShowDetails Is Nothing Then
            ' With zero products checked, details are forced on and locked; any check unlocks the
            ' box again.
            If CheckCount = 0 Then
                Me._chkShowDetails.Checked = True
                Me._chkShowDetails.Enabled = False
            Else
                Me._chkShowDetails.Enabled = True
            End If
        End If
    End Sub

    Private Sub chkShowDetails_CheckedChanged(sender As Object, e As EventArgs) Handles _chkShowDetails.CheckedChanged
        ' Once products have been loaded, an empty selection undoes any attempt to uncheck
        ' details. Re-checking changes the value only once, so the handler doesn't keep firing.
        If bWasProdLoaded AndAlso Me.egbProductgrouping.EditValue = "" Then _chkShowDetails.Checked = True
    End Sub
End Class
