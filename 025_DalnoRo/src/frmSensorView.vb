' Shows the sensors of one category as controls on the form, refreshes them once a second, and
' links selection, acknowledgement and editing between the controls, the toolbar and a right-click
' menu. SC must be set before the form loads, because loading builds the controls from it. A
' control that raises SelectOrAcknowledge becomes the current control, which the toolbar buttons
' and the painted border act on. A nested helper rebuilds the context menu for each right-click
' and sends its clicks to the same toggle and edit paths.
Imports NMLogic
Imports CalviLio.Sensors
Imports CalviLio
Imports DAL.APP
Imports DAL.OBJ

Public Class frmSensorView
    Implements IContextParent


    ''' <summary>
    ''' Sensor controls built for SC. Load replaces this empty dictionary, and the refresh and
    ''' relayout calls work on the replacement.
    ''' </summary>
    Private dictsc As New Dictionary(Of Integer, CalviLio.Sensors.ASControl)
    ''' <summary>
    ''' Nothing until a control first raises SelectOrAcknowledge, so every handler that uses it
    ''' checks for Nothing first.
    ''' </summary>
    Private _currentCtl As ASControl
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _CMhandler = New CMhandler(Me)

    End Sub

    Private Sub frmSensorView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim r = Me.ClientRectangle
        ' Controls are laid out in the client area shifted down 39 pixels. The Resize handler
        ' applies the same offset, so the two values must stay equal.
        r.Y += 39
        dictsc = SensorHandler.Inst.LoadSensorForm2(SC, Me, r)
        For Each s In dictsc.Values
            AddHandler s.SelectOrAcknowledge, AddressOf SelectOrAcknowledge
        Next

        Text = SC.CategoryName
        Timer1.Interval = 1000
        Timer1.Enabled = True

    End Sub

    Public Property SC As SensorCategory

    Private ReadOnly Property ParentForm As Form Implements IContextParent.ParentForm
        Get
            Return Me
        End Get
    End Property


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        SensorHandler.Inst.RefreshSensors(dictsc, SC)
    End Sub


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub SelectOrAcknowledge(sender As ASControl, isSelected As Boolean)

        barAck.Caption = sender.Ans.AckCaption
        _currentCtl = sender
        ' The Ack button's enabled state changes only on a selection. An acknowledge notification
        ' still updates its caption but keeps the earlier enabled state.
        If isSelected Then
            barAck.Enabled = sender.Ans.AcknowledgeUnackEnabled
        End If
        BarEditSensor.Caption = "Edit " & sender.Ans.SensorName

    End Sub

    Private Sub barAck_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAck.ItemClick

        If _currentCtl IsNot Nothing Then
            _currentCtl.ToggleAcknowledgeState()
        End If

    End Sub

    Private Sub frmSensorView_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        If _currentCtl IsNot Nothing Then
            _currentCtl.DrawBorder(True)
        End If
    End Sub

    Private Sub frmSnsorView_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim r = Me.ClientRectangle
        r.Y += 39
        SensorHandler.Inst.SetLocationsofAsControl(dictsc, ASControl.Gaugesize, r)
    End Sub
    Private _CMhandler As CMhandler


    Public Sub ShowcontextMenu(sender As ASControl, location As Point) Implements IContextParent.ShowcontextMenu

        _CMhandler.ShowcontextMenu(sender, location)
    End Sub

    Private Sub ti_Click(sender As Object, e As EventArgs)
        Dim mi = DirectCast(sender, ToolStripMenuItem)
        Dim ctl = DirectCast(mi.Tag, ASControl)
        If mi.Text.StartsWith("Acknowledge") Then
        End If
    End Sub

    Private Class CMhandler

        Private Enum Events
            Ack
            Edit
        End Enum
        Private ContextMenuStrip1 As ContextMenuStrip
        ''' <summary>
        ''' Holds the Acknowledge item. After Items.Clear, the same item is added again with new
        ''' text and Tag instead of being recreated.
        ''' </summary>
        Private _dict As New Dictionary(Of Events, System.Windows.Forms.ToolStripItem)
        Private _Parent As frmSensorView


        Public Sub New(parent As frmSensorView)
            ContextMenuStrip1 = parent.ContextMenuStrip1
            _Parent = parent
        End Sub


        Public Sub ShowcontextMenu(sender As ASControl, location As Point)
            ' Right-clicking a control that is not current selects it first, so the toolbar
            ' matches the control the menu is for.
            If sender IsNot _Parent._currentCtl Then
                sender.Selectme()
            End If
            Dim IsACkEnabled = sender.Ans.AcknowledgeUnackEnabled
            ContextMenuStrip1.Items.Clear()
            If IsACkEnabled Then
                If Not _dict.ContainsKey(Events.Ack) Then
                    Dim ti = ContextMenuStrip1.Items.Add(sender.Ans.AckCaption, My.Resources.Alarm_Tick)
                    ti.Tag = sender
                    AddHandler ti.Click, AddressOf ti_Click
                    _dict.Add(Events.Ack, ti)
                Else
                    Dim ti = _dict.Item(Events.Ack)
                    ti.Text = sender.Ans.AckCaption
                    ti.Tag = sender
                    ContextMenuStrip1.Items.Add(ti)

                End If
            End If

            If Not _dict.ContainsKey(Events.Edit) Then
                ' ti_Click checks for this "Edit" prefix to tell the edit item apart from the
                ' acknowledge item.
                Dim ti = ContextMenuStrip1.Items.Add("Edit " & sender.Ans.SensorName)
                ti.Tag = sender
                AddHandler ti.Click, AddressOf ti_Click
            Else
                Dim ti = _dict.Item(Events.Ack)
                ti.Text = "Edit " & sender.Ans.SensorName
                ti.Tag = sender
                ContextMenuStrip1.Items.Add(ti)

            End If
            ContextMenuStrip1.Show(_Parent, location)
        End Sub
        Private Sub ti_Click(sender As Object, e As EventArgs)
            Dim mi = DirectCast(sender, ToolStripMenuItem)
            Dim ctl = DirectCast(mi.Tag, ASControl)
            If mi.Text.StartsWith("Edit") Then
                _Parent.ShowAnaEditForm(ctl)
                Return
            End If
            ' Every item whose text does not start with "Edit" is treated as the acknowledge item
            ' and toggles the control stored in its Tag.
            If ctl IsNot Nothing Then
                ctl.ToggleAcknowledgeState()

            End If

        End Sub
    End Class

    Private Sub ShowAnaEditForm(sender As ASControl)
        Dim df = New frmEditAnaSensor(sender.Ans)
        df.Owner = Me
        df.StartPosition = FormStartPosition.CenterParent
        ' Only an OK result writes the edits back and redraws the control. The Ack button is
        ' refreshed only when the edited control is the current one.
        If df.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.UpdateAns(sender.Ans)
            sender.Redraw(sender.Ans, False)
            If _currentCtl Is sender Then
                barAck.Enabled = sender.Ans.AcknowledgeUnackEnabled
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        df.Dispose()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEditSensor.ItemClick
        If _currentCtl IsNot Nothing Then
            ShowAnaEditForm(_currentCtl)

        End If

    End Sub
End Class
