' Builds the compliance incident report. A report maker loads one incident by its key, fills in
' person and behaviour data, shapes the report layout to that data and attaches the incident
' photo, and the base ReportMaker then renders and emails it. The nested DataBuilder is a lazily
' created singleton that caches behaviours, machine groups and users once. It resolves an
' incident's comma-separated behaviour keys, user and location from those caches, and it picks the
' recipients for an event type. Getdatasource1 must run SetParents before ConfigureReport, because
' the layout step reads the behaviour list that SetParents builds. A second maker of the same
' shape targets the rptcomplinaceDetails layout.
Imports System.Drawing
Imports EmailReportLogic.Messaging
Imports WelneRia.DataSourceObjects
Imports WelneRia.DataSourceObjects.Compliance
Imports WelneRia.DevReportStuff.Reports
Namespace DevReportStuff.ReportMakers
    ''' <summary>
    ''' Report maker bound to the rptcompDetail2 layout; the base class drives rendering and
    ''' emailing through the overrides below.
    ''' </summary>
    Public Class CompIncidentReportmaker
        Inherits DevReports.ReportMaker(Of rptcompDetail2)
        ''' <summary>
        ''' Incident key; the same value is used to load the incident, its person rows and its image
        ''' record.
        ''' </summary>
        Private _compindent_id As Long
        ''' <summary>
        ''' Receives plain text messages about image problems; may be Nothing, in which case those
        ''' messages are dropped.
        ''' </summary>
        Private _parent As ReportServiceFunctions
        Public Sub New(compindent_id As Long, parent As ReportServiceFunctions)
            'this report will have more than one dataset duscovered 
            _compindent_id = compindent_id
            _parent = parent
        End Sub
        ''' <summary>
        ''' Test path: takes the most recent image record and uses its key as the incident key, then
        ''' emails the report to every cached user whose settings accept the incident's event type.
        ''' The outcome text comes back through serr, which stays unchanged when there is no image
        ''' record.
        ''' </summary>
        Public Shared Sub RunTest(ByRef serr As String)
            Dim img = DAL.OBJ.CompImage.DB.GetLast
            If img IsNot Nothing Then
                Dim rm As New CompIncidentReportmaker(CLng(img.PrimaryKey), Nothing)
                rm.Init()
                Dim compL = rm.compL
                If compL IsNot Nothing Then
                    ' Recipients come from the cached user table, filtered by the incident's event
                    ' type.
                    Dim nmus = DataBuilder.Inst.Getusers(compL.EventType)
                    If nmus.Count > 0 Then
                        rm.BuildEmailSend(nmus, NMEmailBuilder.Inst, serr)
                    Else
                        serr = "No users for Report"
                    End If
                Else
                    serr = "Data Source Not set"
                End If

            End If
        End Sub
        ''' <summary>
        ''' Touching DataBuilder.Inst builds the singleton, so the database caches are loaded before
        ''' any data source or user lookup; later calls reuse the same instance.
        ''' </summary>
        Public Overrides Sub Init()
            Dim builder = DataBuilder.Inst
        End Sub
        ''' <summary>
        ''' No CSV attachment is produced for this report.
        ''' </summary>
        Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
            Return Nothing
        End Function
        ''' <summary>
        ''' Prefers the data source already bound to the report, which carries person and behaviour
        ''' data. When no report info exists or the cast fails, it reloads the bare incident by key
        ''' without running setPersondata or SetParents on it.
        ''' </summary>
        Public ReadOnly Property compL As DataSourceObjects.Compliance.CompILogic
            Get
                Dim ReturnValue As Compliance.CompILogic
                If _rptInfo IsNot Nothing Then
                    ReturnValue = TryCast(rptInfo.Datasource1, DataSourceObjects.Compliance.CompILogic)
                End If
                If ReturnValue Is Nothing Then
                    ReturnValue = DAL.OBJ.CompIncident.DB.GetOneByPk(Of DataSourceObjects.Compliance.CompILogic)(_compindent_id)
                End If
                Return ReturnValue
            End Get
        End Property
        ''' <summary>
        ''' Appends one header row per non-empty field in a fixed order: member name, member id,
        ''' location, machine id, comment. In VB the &lt;&gt; "" test is also false for Nothing, so
        ''' null fields are skipped too. Column widths come from the two cells of RowHeader1, so the
        ''' added rows line up with it.
        ''' </summary>
        Private Sub UpdateHeaderTable(cl As Compliance.CompILogic, rpt As rptcompDetail2)
            Dim maxcells As Integer = 0
            With rpt
                Dim w1 = .RowHeader1.Cells(0).Weight
                Dim w2 = .RowHeader1.Cells(1).Weight

                If cl.MemberName <> "" Then Addtoheader("MemberName", cl.MemberName, rpt, w1, w2)
                If cl.MemberId <> "" Then Addtoheader("Member Id", cl.MemberId, rpt, w1, w2)
                If cl.LocationName <> "" Then Addtoheader("Location", cl.LocationName, rpt, w1, w2)
                If cl.Machineid <> "" Then Addtoheader("Machine Id", cl.Machineid, rpt, w1, w2)
                If cl.Comment <> "" Then Addtoheader("Comment", cl.Comment, rpt, w1, w2)

            End With

        End Sub
        ''' <summary>
        ''' Builds a two-cell row (label, value) and appends it to xrtHeaderTable. Multiline is off,
        ''' so each value stays on one line; padding is 3 on each side at 100 dpi.
        ''' </summary>
        Private Sub Addtoheader(name As String, value As String, rpt As rptcompDetail2, weight1 As Double, weight2 As Double)
            With rpt
                Dim tr As New DevExpress.XtraReports.UI.XRTableRow
                tr.Padding = New DevExpress.XtraPrinting.PaddingInfo(3, 3, 3, 3, 100)
                tr.Weight = 1
                Dim namecell As New DevExpress.XtraReports.UI.XRTableCell
                namecell.Text = name
                namecell.Multiline = False
                namecell.Weight = weight1
                Dim valuecell As New DevExpress.XtraReports.UI.XRTableCell
                valuecell.Text = value
                valuecell.Weight = weight2
                valuecell.Multiline = False
                tr.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {namecell, valuecell})
                .xrtHeaderTable.Rows.Add(tr)

            End With
        End Sub
        ''' <summary>
        ''' Adjusts the layout to the loaded incident. It fills the header table, hides the
        ''' non-member and reporting-person bands when that data is Nothing, and hides the behaviour
        ''' band when the list is empty. It requires BehaviourList to be set, which SetParents does.
        ''' </summary>
        Private Sub ConfigureReport(cl As Compliance.CompILogic)
            UpdateHeaderTable(cl, _rptInfo.Rpt)
            'This Updates the report so that it will o nly show the fields with data in them
            With _rptInfo.Rpt
                If cl.NonMemberdata Is Nothing Then .DetailNonMember.Visible = False
                If cl.ReportingPerson Is Nothing Then .DetailReportingPerson.Visible = False


                If cl.BehaviourList.Count = 0 Then
                    .DetailBehaviour.Visible = False
                Else
                    ' The counter skips the first behaviour, so only entries from the second one
                    ' on get a new row in XrTable1; for 3 behaviours, 2 rows are added. Cell
                    ' weights are copied from XrTableRow1 so the added rows keep its column
                    ' proportions.
                    Dim i As Integer = 0
                    For Each b In cl.BehaviourList
                        If i > 0 Then
                            Dim row As New DevExpress.XtraReports.UI.XRTableRow
                            row.Weight = 1
                            Dim cell0 As New DevExpress.XtraReports.UI.XRTableCell
                            cell0.Text = b.BehavoiurType
                            cell0.Multiline = True
                            cell0.Weight = .XrTableRow1.Cells(0).Weight
                            Dim cell1 As New DevExpress.XtraReports.UI.XRTableCell
                            cell1.Text = b.Behaviour
                            cell1.Weight = .XrTableRow1.Cells(1).Weight
                            cell1.Multiline = True

                            row.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {cell0, cell1})
                            .XrTable1.Rows.Add(row)

                        End If
                        i += 1
                    Next
                End If


            End With
        End Sub
        ''' <summary>
        ''' Produces the object the report binds to. Order matters: the person rows and then
        ''' SetParents fill the incident before ConfigureReport reads its behaviour list, and the
        ''' photo is set last. It returns Nothing when no incident exists for the key, and it
        ''' returns the incident even when the image step fails.
        ''' </summary>
        Public Overrides Function Getdatasource1() As Object
            'Note that this report needs to inject the file path of the description and image


            Dim cl = DAL.OBJ.CompIncident.DB.GetOneByPk(Of DataSourceObjects.Compliance.CompILogic)(_compindent_id)
            If cl IsNot Nothing Then
                Dim l = DAL.OBJ.CompIncPerson.DB.GetByCompid(Of DAL.OBJ.CompIncPerson)(_compindent_id)

                cl.setPersondata(l)
                DataBuilder.Inst.SetParents(cl)
                ConfigureReport(cl)
                If cl.HasImage Then
                    ' The image record is looked up with the incident key itself.
                    Dim img = DAL.OBJ.CompImage.DB.GetOneByPk(Of DAL.OBJ.CompImage)(_compindent_id)
                    If img IsNot Nothing Then
                        Dim impag = GetImage(img.FileLocation)
                        If impag IsNot Nothing Then
                            Dim io As New DevExpress.XtraPrinting.Drawing.ImageSource(impag)
                            _rptInfo.Rpt.xrpbPhoto.ImageSource = io
                            ' DetailCount is set to the behaviour count only on this branch, when
                            ' the photo loaded.
                            _rptInfo.Rpt.ReportPrintOptions.DetailCount = cl.BehaviourList.Count
                        Else
                            ' A missing file or a missing image record is reported through _parent
                            ' rather than stopping the report.
                            If _parent IsNot Nothing Then
                                _parent.Send("Image not as location which should be " & img.FileLocation)
                            End If
                        End If
                    Else
                        If _parent IsNot Nothing Then
                            _parent.Send("No imge locatin in Database for id " & _compindent_id)
                        End If
                    End If

                End If
            End If

            Return cl
        End Function
        ''' <summary>
        ''' Returns the bitmap for an existing file. It returns Nothing when the file is absent or
        ''' when any exception is raised, such as for an invalid path or a file that is not an
        ''' image.
        ''' </summary>
        Function GetImage(ImageLocation As String) As Bitmap
            Try
                Dim fgi As New IO.FileInfo(ImageLocation)
                If fgi.Exists Then
                    Return New Bitmap(fgi.FullName)

                End If

            Catch ex As Exception

            End Try
            Return Nothing

        End Function
        Protected Overrides Function GetReportname() As String
            Return "Compliance Incident"
        End Function
        ''' <summary>
        ''' Supplies a new ReportInfo for the rptcompDetail2 layout.
        ''' </summary>
        Protected Overrides Function GetNewRptInfo() As DevReports.IReportInfo(Of rptcompDetail2)
            Return New rptcompDetail2.ReportInfo
        End Function
        ''' <summary>
        ''' Process-wide cache of lookup tables. It is created on first use of Inst and never
        ''' reloaded, so rows added to the database afterwards are not seen by it.
        ''' </summary>
        Public Class DataBuilder
            Private Shared _inst As DataBuilder
            Private _dict As New Dictionary(Of Integer, DAL.OBJ.CompBehaviour)
            Private _dictLocations As New Dictionary(Of Integer, DAL.OBJ.NotifyMachineGroup)
            Private _dictnmu As New Dictionary(Of Integer, DAL.OBJ.NMUser)
            ''' <summary>
            ''' Filters every cached user by ShouldsendCompEvent for the event type; returns an
            ''' empty list, not Nothing, when none match.
            ''' </summary>
            Public Function Getusers(eventtype As NMApp.Compliance.EventTypes) As List(Of DAL.OBJ.NMUser)
                Getusers = New List(Of DAL.OBJ.NMUser)
                For Each u In _dictnmu.Values
                    If u.ShouldsendCompEvent(eventtype) Then Getusers.Add(u)
                Next
            End Function
            ''' <summary>
            ''' Created on first access and reused for every later call.
            ''' </summary>
            Public Shared ReadOnly Property Inst As DataBuilder
                Get
                    If _inst Is Nothing Then _inst = New DataBuilder
                    Return _inst
                End Get
            End Property
            Public ReadOnly Property Dict As Dictionary(Of Integer, DAL.OBJ.CompBehaviour)
                Get
                    Return _dict
                End Get
            End Property
            ''' <summary>
            ''' Private, so the only instance comes from Inst. Each table is keyed by PrimaryKey;
            ''' when a key repeats, the first row read is kept and later ones are ignored.
            ''' </summary>
            Private Sub New()
                For Each x In DAL.OBJ.CompBehaviour.DB.WithParent
                    If Not _dict.ContainsKey(x.PrimaryKey) Then
                        _dict.Add(x.PrimaryKey, x)
                    End If
                Next
                For Each l In DAL.OBJ.NotifyMachineGroup.DB.Getall
                    If Not _dictLocations.ContainsKey(l.PrimaryKey) Then
                        _dictLocations.Add(l.PrimaryKey, l)
                    End If
                Next
                For Each n In DAL.OBJ.NMUser.DB.Getall
                    If Not _dictnmu.ContainsKey(n.PrimaryKey) Then
                        _dictnmu.Add(n.PrimaryKey, n)
                    End If
                Next
            End Sub
            ''' <summary>
            ''' Rebuilds the incident's BehaviourList from its comma-separated BehaviourPKS, then
            ''' attaches its user and machine group when their ids are in the caches. Example:
            ''' "4,x,9" splits into "4", "x" and "9"; "x" fails IsNumeric, while 4 and 9 each add a
            ''' Behaviours(type name, short name) pair only if present in Dict. Unknown ids are
            ''' dropped silently, and the previous list is replaced even when the new one is empty.
            ''' </summary>
            Public Sub SetParents(compi As CompILogic)
                With compi
                    Dim bl = .BehaviourPKS.Split(",")
                    Dim l As New List(Of Compliance.CompILogic.Behaviours)
                    Dim d = Inst.Dict
                    For Each bpk In bl
                        If IsNumeric(bpk) Then
                            ' The string piece is converted to the Integer key implicitly for the
                            ' lookup.
                            If d.ContainsKey(bpk) Then
                                Dim bo = d(bpk)
                                l.Add(New Compliance.CompILogic.Behaviours(bo.CompBehaviourType_Parent.TypeName, bo.SName))
                            End If
                        End If
                    Next
                    compi.BehaviourList = l
                    If _dictnmu.ContainsKey(.NMUser_ID) Then compi.SetNMU(_dictnmu(.NMUser_ID))
                    If _dictLocations.ContainsKey(.NotifyMachineGroup_ID) Then compi.SetLocation(_dictLocations(.NotifyMachineGroup_ID))
                End With
            End Sub

        End Class
    End Class
    ''' <summary>
    ''' Same flow as the maker above, bound to the rptcomplinaceDetails layout.
    ''' </summary>
    Public Class CompIncidentReportmakerold
        Inherits DevReports.ReportMaker(Of rptcomplinaceDetails)
        Private _compindent_id As Long
        Private _parent As ReportServiceFunctions
        Public Sub New(compindent_id As Long, parent As ReportServiceFunctions)
            'this report will have more than one dataset duscovered 
            _compindent_id = compindent_id
            _parent = parent
        End Sub
        ''' <summary>
        ''' Builds a CompIncidentReportmaker, not this type, while the recipients come from this
        ''' type's own DataBuilder.
        ''' </summary>
        Public Shared Sub RunTest(ByRef serr As String)
            Dim img = DAL.OBJ.CompImage.DB.GetLast
            If img IsNot Nothing Then
                Dim rm As New CompIncidentReportmaker(CLng(img.PrimaryKey), Nothing)
                rm.Init()
                Dim compL = rm.compL
                If compL IsNot Nothing Then
                    Dim nmus = DataBuilder.Inst.Getusers(compL.EventType)
                    If nmus.Count > 0 Then
                        rm.BuildEmailSend(nmus, NMEmailBuilder.Inst, serr)
                    Else
                        serr = "No users for Report"
                    End If
                Else
                    serr = "Data Source Not set"
                End If

            End If
        End Sub
        ''' <summary>
        ''' Forces this type's DataBuilder cache to load.
        ''' </summary>
        Public Overrides Sub Init()
            Dim builder = DataBuilder.Inst
        End Sub
        Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
            Return Nothing
        End Function
        Public ReadOnly Property compL As DataSourceObjects.Compliance.CompILogic
            Get
                Dim ReturnValue As Compliance.CompILogic
                If _rptInfo IsNot Nothing Then
                    ReturnValue = TryCast(rptInfo.Datasource1, DataSourceObjects.Compliance.CompILogic)
                End If
                If ReturnValue Is Nothing Then
                    ReturnValue = DAL.OBJ.CompIncident.DB.GetOneByPk(Of DataSourceObjects.Compliance.CompILogic)(_compindent_id)
                End If
                Return ReturnValue
            End Get
        End Property
        ''' <summary>
        ''' Header rows as above, with the value width taken from XrTableRow1 rather than
        ''' RowHeader1.
        ''' </summary>
        Private Sub UpdateHeaderTable(cl As Compliance.CompILogic, rpt As rptcompDetail2)
            Dim maxcells As Integer = 0
            With rpt
                Dim w1 = .RowHeader1.Cells(0).Weight
                Dim w2 = .XrTableRow1.Cells(1).Weight

                If cl.MemberName <> "" Then Addtoheader("MemberName", cl.MemberName, rpt, w1, w2)
                If cl.MemberName <> "" Then Addtoheader("MemberName", cl.MemberId, rpt, w1, w2)
                If cl.LocationName <> "" Then Addtoheader("Location", cl.LocationName, rpt, w1, w2)
                If cl.Machineid <> "" Then Addtoheader("Machine Id", cl.Machineid, rpt, w1, w2)
                If cl.Comment <> "" Then Addtoheader("Comment", cl.Comment, rpt, w1, w2)


            End With

        End Sub
        ''' <summary>
        ''' Same two-cell header row, but both cells wrap (Multiline on) and no padding is set.
        ''' </summary>
        Private Sub Addtoheader(name As String, value As String, rpt As rptcompDetail2, weight1 As Double, weight2 As Double)
            With rpt
                Dim tr As New DevExpress.XtraReports.UI.XRTableRow
                tr.Weight = 1
                Dim namecell As New DevExpress.XtraReports.UI.XRTableCell
                namecell.Text = name
                namecell.Multiline = True
                namecell.Weight = weight1
                Dim valuecell As New DevExpress.XtraReports.UI.XRTableCell
                valuecell.Text = value
                valuecell.Weight = weight2
                valuecell.Multiline = True
                tr.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {namecell, valuecell})
                .xrtHeaderTable.Rows.Add(tr)

            End With
        End Sub
        ''' <summary>
        ''' Unlike the maker above, this does not fill the header table, and for an empty behaviour
        ''' list it hides the Detail band.
        ''' </summary>
        Private Sub ConfigureReport(cl As Compliance.CompILogic)

            'This Updates the report so that it will o nly show the fields with data in them
            With _rptInfo.Rpt
                If cl.NonMemberdata Is Nothing Then .DetailNonMember.Visible = False
                If cl.ReportingPerson Is Nothing Then .DetailReportingPerson.Visible = False


                If cl.BehaviourList.Count = 0 Then
                    .Detail.Visible = False
                Else
                    Dim i As Integer = 0
                    For Each b In cl.BehaviourList
                        If i > 0 Then
                            Dim row As New DevExpress.XtraReports.UI.XRTableRow
                            row.Weight = 1
                            Dim cell0 As New DevExpress.XtraReports.UI.XRTableCell
                            cell0.Text = b.BehavoiurType
                            cell0.Multiline = True
                            cell0.Weight = .XrTableRow1.Cells(0).Weight
                            Dim cell1 As New DevExpress.XtraReports.UI.XRTableCell
                            cell1.Text = b.Behaviour
                            cell1.Weight = .XrTableRow1.Cells(1).Weight
                            cell1.Multiline = True

                            row.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {cell0, cell1})
                            .XrTable1.Rows.Add(row)

                        End If
                        i += 1
                    Next

                End If


            End With
        End Sub
        ''' <summary>
        ''' Same order, lookups and outcomes as Getdatasource1 in the maker above.
        ''' </summary>
        Public Overrides Function Getdatasource1() As Object
            'Note that this report needs to inject the file path of the description and image


            Dim cl = DAL.OBJ.CompIncident.DB.GetOneByPk(Of DataSourceObjects.Compliance.CompILogic)(_compindent_id)
            If cl IsNot Nothing Then
                Dim l = DAL.OBJ.CompIncPerson.DB.GetByCompid(Of DAL.OBJ.CompIncPerson)(_compindent_id)

                cl.setPersondata(l)
                DataBuilder.Inst.SetParents(cl)
                ConfigureReport(cl)
                If cl.HasImage Then
                    Dim img = DAL.OBJ.CompImage.DB.GetOneByPk(Of DAL.OBJ.CompImage)(_compindent_id)
                    If img IsNot Nothing Then
                        Dim impag = GetImage(img.FileLocation)
                        If impag IsNot Nothing Then
                            Dim io As New DevExpress.XtraPrinting.Drawing.ImageSource(impag)
                            _rptInfo.Rpt.xrpbPhoto.ImageSource = io
                            _rptInfo.Rpt.ReportPrintOptions.DetailCount = cl.BehaviourList.Count
                        Else
                            If _parent IsNot Nothing Then
                                _parent.Send("Image not as location which should be " & img.FileLocation)
                            End If
                        End If
                    Else
                        If _parent IsNot Nothing Then
                            _parent.Send("No imge locatin in Database for id " & _compindent_id)
                        End If
                    End If

                End If
            End If

            Return cl
        End Function
        ''' <summary>
        ''' Returns Nothing on a missing file or on any exception, as above.
        ''' </summary>
        Function GetImage(ImageLocation As String) As Bitmap
            Try
                Dim fgi As New IO.FileInfo(ImageLocation)
                If fgi.Exists Then
                    Return New Bitmap(fgi.FullName)

                End If

            Catch ex As Exception

            End Try
            Return Nothing

        End Function
        Protected Overrides Function GetReportname() As String
            Return "Compliance Incident"
        End Function
        ''' <summary>
        ''' Supplies a new ReportInfo for the rptcomplinaceDetails layout.
        ''' </summary>
        Protected Overrides Function GetNewRptInfo() As DevReports.IReportInfo(Of rptcomplinaceDetails)
            Return New rptcomplinaceDetails.ReportInfo
        End Function
        ''' <summary>
        ''' A second cache with its own singleton; it loads the same three tables separately from
        ''' the one above.
        ''' </summary>
        Public Class DataBuilder
            Private Shared _inst As DataBuilder
            Private _dict As New Dictionary(Of Integer, DAL.OBJ.CompBehaviour)
            Private _dictLocations As New Dictionary(Of Integer, DAL.OBJ.NotifyMachineGroup)
            Private _dictnmu As New Dictionary(Of Integer, DAL.OBJ.NMUser)
            Public Function Getusers(eventtype As NMApp.Compliance.EventTypes) As List(Of DAL.OBJ.NMUser)
                Getusers = New List(Of DAL.OBJ.NMUser)
                For Each u In _dictnmu.Values
                    If u.ShouldsendCompEvent(eventtype) Then Getusers.Add(u)
                Next
            End Function
            Public Shared ReadOnly Property Inst As DataBuilder
                Get
                    If _inst Is Nothing Then _inst = New DataBuilder
                    Return _inst
                End Get
            End Property
            Public ReadOnly Property Dict As Dictionary(Of Integer, DAL.OBJ.CompBehaviour)
                Get
                    Return _dict
                End Get
            End Property
            Private Sub New()
                For Each x In DAL.OBJ.CompBehaviour.DB.WithParent
                    If Not _dict.ContainsKey(x.PrimaryKey) Then
                        _dict.Add(x.PrimaryKey, x)
                    End If
                Next
                For Each l In DAL.OBJ.NotifyMachineGroup.DB.Getall
                    If Not _dictLocations.ContainsKey(l.PrimaryKey) Then
                        _dictLocations.Add(l.PrimaryKey, l)
                    End If
                Next
                For Each n In DAL.OBJ.NMUser.DB.Getall
                    If Not _dictnmu.ContainsKey(n.PrimaryKey) Then
                        _dictnmu.Add(n.PrimaryKey, n)
                    End If
                Next
            End Sub
            Public Sub SetParents(compi As CompILogic)
                With compi
                    Dim bl = .BehaviourPKS.Split(",")
                    Dim l As New List(Of Compliance.CompILogic.Behaviours)
                    ' Behaviours are resolved from the other maker's cache, while the user and
                    ' location come from this instance, so using this builder loads both caches.
                    Dim d = CompIncidentReportmaker.DataBuilder.Inst.Dict
                    For Each bpk In bl
                        If IsNumeric(bpk) Then
                            If d.ContainsKey(bpk) Then
                                Dim bo = d(bpk)
                                l.Add(New Compliance.CompILogic.Behaviours(bo.CompBehaviourType_Parent.TypeName, bo.SName))
                            End If
                        End If
                    Next
                    compi.BehaviourList = l
                    If _dictnmu.ContainsKey(.NMUser_ID) Then compi.SetNMU(_dictnmu(.NMUser_ID))
                    If _dictLocations.ContainsKey(.NotifyMachineGroup_ID) Then compi.SetLocation(_dictLocations(.NotifyMachineGroup_ID))
                End With
            End Sub

        End Class
    End Class
End Namespace
