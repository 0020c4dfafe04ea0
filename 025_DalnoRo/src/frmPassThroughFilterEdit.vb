' Edits the PassThroughFilter attached to an NMConnection. The constructor loads the stored filter
' or binds a new default one, and Load builds the lookups and fills the zone and notify-event
' checklists from comma-separated key strings on the filter. Save flushes the bindings, rebuilds
' those strings from the checked items, validates, and only then persists and closes with OK.
' Hosting code can swap the bound object through SetObject and read it back through GetObject.
Imports AldaZa
Imports DAL.OBJ
Imports System.Windows.Forms
Imports CalviLio
Imports SQLLib.Serv
Imports CR.Serv
Imports DORMERIX.Objects

Public Class frmPassThroughFilterEdit
    Implements IEditForm(Of PassThroughFilter)
    ''' <summary>
    ''' Filter from the NMConnection constructor or SetObject; it stays Nothing with the
    ''' parameterless constructor, and then Load leaves the panel state alone.
    ''' </summary>
    Dim pf As PassThroughFilter
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal nmc As NMConnection)
        ' This call is required by the designer.
        InitializeComponent()

        ' Returns Nothing when the connection has no stored filter, so a new filter is parented to
        ' the connection instead.
        pf = PassThroughFilter.DB.GetPassthroughFilter(nmc)
        If pf Is Nothing Then
            'the defaults is to pass through, hence some defaulting
            pf = New PassThroughFilter
            pf.NMConnection_Parent = nmc
            PassThroughFilterBindingSource.DataSource = pf
        Else
            PassThroughFilterBindingSource.DataSource = pf
        End If
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' EndEdit pushes pending control edits into the object before the key strings are written
        ' and IsValid runs.
        PassThroughFilterBindingSource.EndEdit()
        setzones()
        setNotsOnSave()

        Dim df As PassThroughFilter = CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter)

        If df.IsValid Then
            ' Selbenor filters are saved without a parent connection, and this is only applied
            ' once validation has passed.
            If IsSelbeNorFilterCheckBox.Checked Then
                df.NMConnection_Parent = Nothing
            End If
            DAL.OBJ.PassThroughFilter.DB.SaveObject(df)
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(df.sError)
        End If

    End Sub
    Private Sub setzones()
        'the controls need to by manually set
        Dim ztring As String = ""
        For Each z As Zone In Me.clbZones.CheckedItems
            ztring = ztring & (z.PrimaryKey & ",")
        Next
        ' Drops the trailing comma, so checked keys 3 and 7 give "3,7," then "3,7"; with nothing
        ' checked the string stays empty.
        If ztring.Length > 1 Then
            ztring = ztring.Remove(ztring.Length - 1)
        End If

        CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter).Zones = ztring
    End Sub
    Private Sub lodazones()
        Dim df As PassThroughFilter = CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter)
        If df.Zones.Length > 0 Then
            ' Each stored key is compared against every zone, and i tracks the zone's position in
            ' the binding source. This relies on clbZones listing items in the same order as
            ' ZoneBindingSource.
            Dim zstrings() As String = df.Zones.Split(","c)
            For Each s As String In zstrings
                Dim i As Integer = 0
                For Each z As Zone In ZoneBindingSource.DataSource
                    If (z.PrimaryKey = s) Then
                        clbZones.SetItemChecked(i, True)
                    End If
                    i = i + 1
                Next
            Next
        End If
    End Sub
    Private Sub setNotsOnSave()
        Dim ztring As String = ""
        ' Builds the same comma-separated key string as setzones, here for the checked notify
        ' events.
        For Each n As NotifyEvent In Me.clbNots.CheckedItems
            ztring = ztring & (n.PrimaryKey & ",")
        Next
        If ztring.Length > 1 Then
            ztring = ztring.Remove(ztring.Length - 1)
        End If

        CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter).NotifyEvents = ztring
    End Sub
    Private Sub LoadNots()
        Dim df As PassThroughFilter = CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter)
        ' Mirrors lodazones for notify events, checking each clbNots item whose key appears in the
        ' stored list.
        If df.NotifyEvents.Length > 0 Then
            Dim nstrings() As String = df.NotifyEvents.Split(","c)
            For Each s As String In nstrings
                Dim i As Integer = 0
                For Each n As NotifyEvent In NotifyEventBindingSource.DataSource
                    If (n.PrimaryKey = s) Then
                        clbNots.SetItemChecked(i, True)
                    End If
                    i = i + 1
                Next
            Next
        End If
    End Sub

    Private Sub frmPassThroughFilterEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ed As New EditorBuilder
        ed.SetService(PassThroughFilter.DB)
        ed.BuildFormSpinsandLookups(Of PassThroughFilter)(Me)

        ' Both lists must be bound before lodazones and LoadNots, since those walk these binding
        ' sources to find item positions.
        ZoneBindingSource.DataSource = Zone.DB.Getall()
        NotifyEventBindingSource.DataSource = NotifyEvent.DB.Getall()

        lodazones()
        LoadNots()

        If pf IsNot Nothing Then
            'this defaulting is just to cover the case when this edit form call doesnt get passed a pf in its ctor
            'becouse this control will always default
            PassThroughFilterBindingSource.DataSource = pf
            ' The filter panel is only editable while HasFilter is set, and the checkbox handler
            ' below keeps it in step afterwards.
            pnlFilter.Enabled = pf.HasFilter
        End If
    End Sub
    Private Sub HasFilterCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles HasFilterCheckBox.CheckedChanged
        pnlFilter.Enabled = HasFilterCheckBox.Checked
    End Sub
    Public ReadOnly Property form As Form Implements IEditForm(Of PassThroughFilter).form
        Get
            Return Me
        End Get
    End Property
    Public Function GetObject() As PassThroughFilter Implements IEditForm(Of PassThroughFilter).GetObject
        Return CType(PassThroughFilterBindingSource.DataSource, PassThroughFilter)
    End Function
    ''' <summary>
    ''' Rebinds the form to the given object and keeps pf in step, so pnlFilter follows that
    ''' object's HasFilter.
    ''' </summary>
    Public Sub SetObject(obj As PassThroughFilter) Implements IEditForm(Of PassThroughFilter).SetObject
        PassThroughFilterBindingSource.DataSource = obj
        pf = obj
        pnlFilter.Enabled = pf.HasFilter
    End Sub

    Private Sub IsSelbeNorFilterCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsSelbeNorFilterCheckBox.CheckedChanged
        ' Hides the parent connection picker for Selbenor filters, matching the save, which clears
        ' the parent for them.
        NMConnectionParentLabel.Visible = Not IsSelbeNorFilterCheckBox.Checked
        NMConnectionParentLookUpEdit.Visible = Not IsSelbeNorFilterCheckBox.Checked
    End Sub
End Class
