' Lists connection records in a DevExpress grid and exposes the grid, binding source and bar
' buttons through IListForm, so a nested ListFormFunctions subclass can drive add, edit and
' delete. The constructor builds that helper, which the load handler and the enable handler both
' use. Editing picks a dialog first by ConnectionType and then by Target. When a dialog returns
' OK, the code mostly rebinds the binding source to GetDatasource and refreshes the grid. A
' separate Enable button flips the current connection's Enabled flag, saves only that property and
' keeps the button caption in step through SetEnablecaption.
Imports DAL.OBJ
Imports CalviLio

Public Class frmConnections
    Implements IListForm(Of NMConnection)


    ''' <summary>
    ''' The helper is created after InitializeComponent, so the grid, binding source and bar buttons
    ''' that the interface properties return already exist when Me is handed over.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _lffConnection = New ConnectionListFuncs(Me)
    End Sub
    ''' <summary>
    ''' These properties map interface members onto this form's designer controls, so shared list
    ''' code can wire the buttons and grid without knowing the concrete form.
    ''' </summary>
    Public ReadOnly Property BarAdd As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of NMConnection).BarAdd
        Get
            Return barAddButton
        End Get
    End Property
    Public ReadOnly Property BarDelete As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of NMConnection).BarDelete
        Get
            Return barDeleteButton
        End Get
    End Property
    Public ReadOnly Property BarEdit As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of NMConnection).BarEdit
        Get
            Return barEditButton
        End Get
    End Property
    Public ReadOnly Property BS As BindingSource Implements IListForm(Of NMConnection).BS
        Get
            Return NMConnectionBindingSource
        End Get
    End Property

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IListForm(Of NMConnection).form
        Get
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' The same call is used again after each accepted edit dialog to rebind the whole list, so the
    ''' grid then shows what the data layer returns rather than an in-memory copy.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements IListForm(Of NMConnection).GetDatasource

        Return DAL.OBJ.NMConnection.DB.GetNMConnectionsCPSplitterParents()
    End Function

    Public ReadOnly Property GV As DevExpress.XtraGrid.Views.Grid.GridView Implements IListForm(Of NMConnection).GV
        Get
            Return GridView1
        End Get
    End Property

    ''' <summary>
    ''' Nothing happens when editobject is Nothing. Otherwise BarTest is set disabled and the
    ''' Enable/Disable caption is brought in line with that object.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As NMConnection, ByVal benable As Boolean) Implements IListForm(Of NMConnection).UpdateButtons
        If editobject Is Nothing = False Then
            If editobject.Target = NMApp.ConnectionTargets.Socket Then
                Me.BarTest.Enabled = False
            Else
                Me.BarTest.Enabled = False
            End If
            SetEnablecaption(editobject)
        End If

    End Sub
    ''' <summary>
    ''' Returns the same DB object that GetDatasource queries.
    ''' </summary>
    Public ReadOnly Property ISERV As CR.Serv.IService(Of NMConnection) Implements IListForm(Of NMConnection).ISERV
        Get
            Return DAL.OBJ.NMConnection.DB
        End Get
    End Property

    ''' <summary>
    ''' Read by the load and enable handlers, so it must be set in the constructor before either
    ''' event can fire.
    ''' </summary>
    Private _lffConnection As ConnectionListFuncs
    ''' <summary>
    ''' Set to True by the helper's pf_Load after the base load has run.
    ''' </summary>
    Private _isloaded As Boolean

    Private Sub frmNMConnections_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        _lffConnection.CT.AddButtons(True, BarTest, False)
    End Sub
    Public ReadOnly Property EditOnCellChange As Boolean Implements IListForm(Of NMConnection).EditOnCellChange
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Nested inside the form so it can reach the private _isloaded field and SetEnablecaption
    ''' through FRM. The second generic argument is the same form that ShowDefaultForm opens.
    ''' </summary>
    Private Class ConnectionListFuncs
        Inherits ListFormFunctions(Of NMConnection, DalnoRo.frmNMConnectionEdit)


        Sub New(frm As frmConnections)
            MyBase.New(frm, True)
        End Sub

        ''' <summary>
        ''' Runs only when the NeedsCurrent check passes. The five ConnectionType cases win over
        ''' Target. For example, a Database connection always opens frmDataBaseConnection, whatever
        ''' its Target is.
        ''' </summary>
        Protected Overrides Sub ShowEdit()
            If CheckEnableing(EditEnabling.EditCheckType.NeedsCurrent) Then
                Dim conn As NMConnection = Me.GetCurrent
                If conn.ConnectionType = NMApp.ConnectionType.Database Then
                    Dim dbconf As New frmDataBaseConnection(conn)
                    dbconf.ShowDialog()
                    ' The result is read after the modal dialog closes. On OK the whole list is
                    ' rebound instead of one row being refreshed.
                    If dbconf.DialogResult = Windows.Forms.DialogResult.OK Then
                        Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                        gv.RefreshData()
                    End If
                ElseIf conn.ConnectionType = NMApp.ConnectionType.Net2Interface Then
                    Dim net2Edit As New frmNet2InterfaceConEdit(conn)
                    net2Edit.ShowDialog()
                    If net2Edit.DialogResult = Windows.Forms.DialogResult.OK Then
                        Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                        gv.RefreshData()
                    End If
                ElseIf conn.ConnectionType = NMApp.ConnectionType.TagInterface Then
                    Dim frm As New frmTagReaderConnection(conn)
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                        gv.RefreshData()
                    End If
                ElseIf conn.ConnectionType = NMApp.ConnectionType.LMIPInterface Then
                    Dim frm As New frmPollmeConnection(conn)
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                        gv.RefreshData()
                    End If
                ElseIf conn.ConnectionType = NMApp.ConnectionType.CashTraxInterface Then
                    Dim frm As New frmCashTraxConnection(conn)
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                        gv.RefreshData()
                    End If
                Else

                    ' Each case ends the method, either with Exit Sub or, for Printer, because a
                    ' VB Select Case never falls through into the next case.
                    Select Case conn.Target
                        Case NMApp.ConnectionTargets.POP3Server
                            ShowDefaultForm(conn)
                            Exit Sub
                        Case NMApp.ConnectionTargets.IPOutput
                            Dim f As New frmIPOutputEdit(conn)
                            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub
                        Case NMApp.ConnectionTargets.WebOutput
                            Dim f As New frmWebOutPutEdit(conn)
                            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub
                        Case NMApp.ConnectionTargets.Sensor
                            Dim f As New frmSensorConnection(conn)
                            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub

                        Case NMApp.ConnectionTargets.IServInterface
                            ' Only GSPACTOsCV2Protocol gets the dedicated IServ dialog. Every
                            ' other protocol value goes to the default edit form.
                            Select Case conn.DectProtocolType

                                Case NMApp.Devices.DectProtocolTypes.GSPACTOsCV2Protocol
                                    Dim f As New frmIServConnection(conn)
                                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                        gv.RefreshData()
                                    End If
                                    Exit Sub

                                Case Else
                                    ShowDefaultForm(conn)
                                    Exit Sub
                            End Select

                        Case NMApp.ConnectionTargets.MobileGateway
                            Dim conedit As New frmMobileConnectionEdit(conn)
                            If conedit.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub

                        ' Uses the default edit form directly, so unlike ShowDefaultForm it does
                        ' not read the object back or reset the current row.
                        Case NMApp.ConnectionTargets.Socket

                            Dim f As New DalnoRo.frmNMConnectionEdit
                            f.SetObject(conn)
                            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub
                        Case NMApp.ConnectionTargets.Pager
                            Dim con As New frmPagerConnectionEdit
                            con.SetObject(conn)
                            If con.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub

                        Case NMApp.ConnectionTargets.SmsGateway

                            Dim con As New frmNeogateSMSSettings(conn)
                            If con.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                            Exit Sub
                        Case NMApp.ConnectionTargets.Printer
                            Dim con As New DalnoRo.frmPrinterConnection(conn)
                            If con.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ifrm.BS.DataSource = Me.ifrm.GetDatasource
                                gv.RefreshData()
                            End If
                        ' On OK only the grid is refreshed, with no rebind, so the grid shows
                        ' whatever the dialog changed on the conn object itself.
                        Case NMApp.ConnectionTargets.Email
                            Dim f As New frmEmailConnectionSettings(conn)
                            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                                gv.RefreshData()
                            End If
                            Exit Sub
                        Case Else
                            ShowDefaultForm(conn)
                            Exit Sub
                    End Select

                End If
            End If

        End Sub
        ''' <summary>
        ''' After OK, the edited object is taken back from GetObject. It becomes the current row
        ''' only if it is not Nothing, and then the list is rebound. Reassigning nmcon affects only
        ''' this local parameter.
        ''' </summary>
        Private Sub ShowDefaultForm(ByVal nmcon As NMConnection)
            Dim f As New DalnoRo.frmNMConnectionEdit
            f.SetObject(nmcon)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                nmcon = f.GetObject
                If nmcon Is Nothing = False Then
                    SetCurrent(nmcon)
                End If
                Me.ifrm.BS.DataSource = Me.ifrm.GetDatasource
                gv.RefreshData()
            End If
            Exit Sub
        End Sub
        ''' <summary>
        ''' Requires the Show and NeedsCurrent checks and sets Level90 as the level checked before
        ''' editing.
        ''' </summary>
        Public Overrides Function GetEditing() As EditEnabling.EditingEnables
            Dim enabel As New EditEnabling.EditingEnables
            enabel.Addcheck(EditEnabling.EditCheckType.Show)
            enabel.Addcheck(EditEnabling.EditCheckType.NeedsCurrent)
            enabel.CheckBeforeEditLevel = NMApp.AccessLevels.Level90
            Return enabel
        End Function
        ''' <summary>
        ''' DirectCast throws if parentForm is not a frmConnections.
        ''' </summary>
        Public ReadOnly Property FRM As frmConnections
            Get
                Return DirectCast(Me.parentForm, frmConnections)
            End Get
        End Property
        ''' <summary>
        ''' The base load runs first. The flag is then set, and the caption is updated with no
        ''' argument, so it reflects whichever row is current after loading.
        ''' </summary>
        Protected Overrides Sub pf_Load(sender As Object, e As EventArgs)
            MyBase.pf_Load(sender, e)
            FRM._isloaded = True
            FRM.SetEnablecaption()
        End Sub

    End Class
    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub BarTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarTest.ItemClick


    End Sub

    Private Sub GridView1_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles GridView1.CustomRowCellEdit

    End Sub

    ''' <summary>
    ''' Example: a connection with Enabled True becomes False, only that property is saved, the
    ''' caption turns to "Enable Connection" and only the focused grid row is redrawn.
    ''' </summary>
    Private Sub BarEnable_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEnable.ItemClick
        If _lffConnection.CheckEnableing(EditEnabling.EditCheckType.NeedsCurrent) Then
            Dim c As NMConnection = _lffConnection.GetCurrent
            If c Is Nothing = False Then
                c.Enabled = Not c.Enabled
                c.SaveOneProperty(NMConnection.Prop.Enabled)
                SetEnablecaption(c)
                GridView1.RefreshRow(GridView1.FocusedRowHandle)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Falls back to the current row when no object is passed. If there is still none, the caption
    ''' is left unchanged. Enabled is read through late binding on Object, so obj must expose an
    ''' Enabled member at runtime.
    ''' </summary>
    Private Sub SetEnablecaption(Optional ByVal obj As Object = Nothing)
        If obj Is Nothing Then obj = _lffConnection.GetCurrent
        If obj Is Nothing = False Then
            If obj.Enabled Then
                BarEnable.Caption = "Disable Connection"
            Else
                BarEnable.Caption = "Enable Connection"
            End If
        End If

    End Sub
End Class
