Imports ControlPos

''' <summary>
''' A group box of option check boxes under a bold Select All box, the base of
''' EnumCheckGroupWithDrag. Subclasses choose the box type (GetNewCheckBox), the caption
''' (getGBText), the order EditValue follows (GetEditList) and what a tick does
''' (chk_CheckStateChanged). Unlike EnumCheckGroup, every option may be cleared.
''' </summary>
Public Class checkGroup
    Inherits UserControl

    Private WithEvents GroupBox1 As New GroupBox With {.Dock = DockStyle.Fill}

    ''' <summary>
    ''' The option boxes in the order they were built; Select All is not among them.
    ''' </summary>
    Protected lstCheck As New List(Of CheckBox)

    Protected WithEvents _chkAll As CheckBox

    Private _groupName As String
    Private _settingAll As Boolean

    Public Property ColumnCount As Integer = 2

    Public Sub New()
        Controls.Add(GroupBox1)
    End Sub

    ''' <summary>
    ''' isall is True only for Select All, with index -1. Options get their 0-based position.
    ''' </summary>
    Protected Overridable Function GetNewCheckBox(isall As Boolean, index As Integer) As CheckBox
        Return New CheckBox
    End Function

    Protected Overridable Function getGBText(groupname As String) As String
        Return groupname
    End Function

    ''' <summary>
    ''' The option boxes in the order EditValue reads and writes them.
    ''' </summary>
    Protected Overridable Function GetEditList() As IList
        Return lstCheck
    End Function

    ''' <summary>
    ''' Keeps Select All ticked only while every option is ticked.
    ''' </summary>
    Protected Overridable Sub chk_CheckStateChanged(sender As Object, e As EventArgs)
        _settingAll = True
        _chkAll.Checked = lstCheck.All(Function(c) c.Checked)
        _settingAll = False
    End Sub

    ''' <summary>
    ''' One box per item of lst, or per member of the enum T when lst is Nothing. Boxes start clear.
    ''' </summary>
    Public Sub Build(Of T)(lst As IList)
        If lst Is Nothing Then lst = [Enum].GetValues(GetType(T))
        GroupBox1.Controls.Clear()
        lstCheck.Clear()
        If _chkAll Is Nothing Then
            _chkAll = GetNewCheckBox(True, -1)
            _chkAll.Font = New Font(Me.Font, FontStyle.Bold)
            _chkAll.Text = "Select All"
        End If
        GroupBox1.Controls.Add(_chkAll)
        Dim index As Integer = 0
        For Each o As Object In lst
            Dim chk As CheckBox = GetNewCheckBox(False, index)
            chk.Text = o.ToString.Replace("_", " ")
            chk.Tag = o
            GroupBox1.Controls.Add(chk)
            lstCheck.Add(chk)
            AddHandler chk.CheckedChanged, AddressOf chk_CheckStateChanged
            index += 1
        Next
        SpaceCtls()
    End Sub

    Private Sub SpaceCtls()
        If GroupBox1.Controls.Count = 0 Then Return
        Dim ctls As New List(Of Control)
        For Each c As Control In GroupBox1.Controls
            ctls.Add(c)
        Next
        Dim xy As New Spacing.XYCount
        xy.setX(ColumnCount, ctls.Count)
        Spacing.SpaceControlsVOrder(ctls, GroupBox1.DisplayRectangle, 5, 0, xy)
    End Sub

    Private Sub checkGroup_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SpaceCtls()
    End Sub

    Public Sub SelectAll()
        For Each chk As CheckBox In lstCheck
            chk.Checked = True
        Next
        _settingAll = True
        If _chkAll IsNot Nothing Then _chkAll.Checked = True
        _settingAll = False
    End Sub

    Private Sub _chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles _chkAll.CheckedChanged
        If _settingAll Then Return
        Dim bcheck As Boolean = _chkAll.Checked
        For Each chk As CheckBox In lstCheck
            chk.Checked = bcheck
        Next
    End Sub

    ''' <summary>
    ''' The ticked values as integers in GetEditList order, for example "2,0,1". Setting it ticks
    ''' the listed values and puts them first, in the listed order, with the others after them.
    ''' </summary>
    Public Overridable Property EditValue As String
        Get
            Dim vals As New List(Of String)
            For Each chk As CheckBox In GetEditList()
                If chk.Checked Then vals.Add(CInt(chk.Tag).ToString)
            Next
            Return String.Join(",", vals)
        End Get
        Set(value As String)
            If value Is Nothing Then Return
            Dim lstint As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(value)
            Dim boxes As List(Of CheckBox) = GetEditList().Cast(Of CheckBox).ToList
            Dim ordered = boxes.Where(Function(c) lstint.Contains(CInt(c.Tag))).
                OrderBy(Function(c) lstint.IndexOf(CInt(c.Tag))).
                Concat(boxes.Where(Function(c) Not lstint.Contains(CInt(c.Tag)))).
                Select(Function(c) New With {c.Text, c.Tag}).ToList
            For i As Integer = 0 To boxes.Count - 1
                boxes(i).Text = ordered(i).Text
                boxes(i).Tag = ordered(i).Tag
                boxes(i).Checked = lstint.Contains(CInt(ordered(i).Tag))
            Next
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(ByVal value As String)
            _groupName = value
            GroupBox1.Text = getGBText(value)
        End Set
    End Property

End Class
