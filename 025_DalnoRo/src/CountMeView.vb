' Shows people-count zones as tiles on a host form and keeps them current. A form implementing
' ICMForm creates the view and calls Load, which fetches the zones, has CmZoneBuilder build and
' place the tiles, wires clicks and starts the host's one-second timer. After that the host calls
' Refresh on each tick and Resize on resize. One tile at a time is the current selection, and the
' click, caption, paint, reset and acknowledge code all share it.
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports CalviLio.Sensors.CountMe

Public Class CountMeView
    ''' <summary>
    ''' Tiles keyed by zone primary key; Refresh only redraws keys present here, so zones missing at
    ''' Load never get a tile.
    ''' </summary>
    Private dict As New Dictionary(Of Integer, CMeZoneControl)
    Private _builder As CmZoneBuilder
    Private _lstPk As New List(Of Integer)
    ''' <summary>
    ''' What the view needs from its host, so any form exposing these members can show the tiles.
    ''' </summary>
    Public Interface ICMForm
        Function getrect() As Drawing.Rectangle
        ReadOnly Property Timer1 As Timer
        ReadOnly Property Form As Form
        ReadOnly Property BarReset As BarButtonItem
        ReadOnly Property BarAcknowledge As BarButtonItem
    End Interface
    Public Interface IResetForm
        ReadOnly Property Form As Form
        Property CurrentCount As Integer
    End Interface
    Private _frm As ICMForm
    Private WithEvents _ActualForm As Form

    Public Sub New(ByVal frm As ICMForm)
        _frm = frm
        _ActualForm = frm.Form
    End Sub
    ''' <summary>
    ''' A Nothing list becomes an empty one, so Refresh always has a list to query.
    ''' </summary>
    Friend Sub Load(Optional ByVal lstpk As List(Of Integer) = Nothing)
        _lstPk = lstpk
        If _lstPk Is Nothing Then
            _lstPk = New List(Of Integer)
        End If
        Dim rect = _frm.getrect()

        _builder = New CmZoneBuilder(_frm)
        Dim Ans = CMeZone.DB.GetFromZonePKs(lstpk)
        dict = _builder.BuildSetLocationSizes(rect, Ans)

        ' A tile's clicks go to the same handler as the form's clicks, so clicking a tile or the
        ' bare form can change the selection.
        For Each cmez In dict.Values
            AddHandler cmez.MouseClick, AddressOf _ActualForm_MouseClick
        Next
        ' The first tile becomes the selection, but it is marked selected only when there are
        ' several tiles.
        If dict.Values.Count >= 1 Then
            _currentSelection = dict.Values(0)
            If dict.Values.Count > 1 Then
                _currentSelection.IsSelected = True
            End If
        End If
        AdjustCaptions()

        _frm.Form.Text = "View Zone People Counts"

        _frm.Timer1.Interval = 1000
        _frm.Timer1.Enabled = True
        _frm.Form.ControlBox = False
    End Sub
    Friend Sub Refresh()
        'redraw them
        Dim Ans = CMeZone.DB.GetFromZonePKs(_lstPk)
        For Each zone In Ans
            If dict.ContainsKey(zone.PrimaryKey) Then
                dict(zone.PrimaryKey).Redraw(zone, True)
            End If
        Next
    End Sub
    Friend Sub Resize()
        If dict IsNot Nothing AndAlso _builder IsNot Nothing Then
            _builder.SetLocationSizes(_frm.getrect(), dict)
        End If
    End Sub

    Private _currentSelection As CMeZoneControl
    ''' <summary>
    ''' With one tile or none the selection never changes, but the captions are still refreshed.
    ''' </summary>
    Private Sub _ActualForm_MouseClick(sender As Object, e As MouseEventArgs) Handles _ActualForm.MouseClick
        If dict.Count > 1 Then
            Dim s = TryCast(sender, CMeZoneControl)
            ' A click on the form itself is hit-tested against each tile's Rect, and the first
            ' tile that contains the point wins. A miss leaves s Nothing, so nothing changes.
            If s Is Nothing Then
                For Each value In dict.Values
                    If value.Rect.Contains(e.Location) Then
                        s = value
                        Exit For
                    End If
                Next
            End If

            ' Clicking the tile that is already selected changes nothing.
            If _currentSelection IsNot Nothing AndAlso s IsNot Nothing AndAlso _currentSelection IsNot s Then
                _currentSelection.IsSelected = False
            End If
            If _currentSelection IsNot s AndAlso s IsNot Nothing Then
                s.IsSelected = True
                _currentSelection = s
            End If
        End If
        AdjustCaptions()
    End Sub
    ''' <summary>
    ''' A host may return Nothing for either button, and that button is then skipped. For example,
    ''' zone "Lobby" gives the caption "Adjust Lobby count".
    ''' </summary>
    Private Sub AdjustCaptions()
        If _currentSelection IsNot Nothing Then
            If _frm.BarReset IsNot Nothing Then
                _frm.BarReset.Caption = "Adjust " & Me._currentSelection.Ans.ZoneName & " count"
            End If
            If _frm.BarAcknowledge IsNot Nothing Then
                Dim tmp As String = ""
                ' The returned flag enables the button, and tmp, once handed to the tile, becomes
                ' its caption.
                _frm.BarAcknowledge.Enabled = _currentSelection.EnableAckLogeButton(tmp)
                _frm.BarAcknowledge.Caption = tmp
            End If
        End If
    End Sub

    Public Sub ToggleackState()
        If _currentSelection IsNot Nothing Then
            _currentSelection.ToggleAcknowledgeState()
            AdjustCaptions()
        End If
    End Sub
    Private Sub _ActualForm_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles _ActualForm.Paint
        If _currentSelection IsNot Nothing Then
            _currentSelection.DrawBorder(e.Graphics, False, False)
        End If
    End Sub

    ''' <summary>
    ''' On OK the edited count is stored on the zone, the tile is redrawn and only CurrentCount is
    ''' saved.
    ''' </summary>
    Friend Sub ShowResetDialog(Of t As {New, IResetForm})()
        If _currentSelection IsNot Nothing Then
            Dim frm As New t
            frm.CurrentCount = _currentSelection.Ans.CurrentCount
            Dim Ans = frm
            If Ans.Form.ShowDialog = Windows.Forms.DialogResult.OK Then
                _currentSelection.Ans.CurrentCount = Ans.CurrentCount
                _currentSelection.Redraw(_currentSelection.Ans, True)
                _currentSelection.DrawBorder(Nothing, False, False)
                CMeZone.DB.SaveObjectOneProperty(_currentSelection.Ans, CMeZone.Prop.CurrentCount)
            End If
            ' Disposed whether or not the dialog was confirmed.
            Ans.Form.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Saves without redrawing; the next Refresh rereads the stored count.
    ''' </summary>
    Friend Sub resetCurrent(count As Integer)
        If _currentSelection IsNot Nothing Then
            _currentSelection.Ans.CurrentCount = count
            CMeZone.DB.SaveObjectOneProperty(_currentSelection.Ans, CMeZone.Prop.CurrentCount)
        End If
    End Sub
End Class
