Imports ControlPos

''' <summary>
''' A single choice from an enum: one radio button per value in a group box. EditValue is the
''' chosen enum value.
''' </summary>
Public Class EnumGroupBox
    Inherits UserControl

    ''' <summary>
    ''' Lets a designer give EditValue a value before a Build method runs.
    ''' </summary>
    Public Enum TestValues
        Value0
        val1
    End Enum

    Private WithEvents GroupBox1 As New GroupBox With {.Dock = DockStyle.Fill}
    Private lstRadio As New List(Of RadioButton)
    Private _groupName As String

    Public Property ColumnCount As Integer = 2

    ''' <summary>
    ''' False while a Build method runs.
    ''' </summary>
    Public Property WasInitialised As Boolean

    Public Sub New()
        Controls.Add(GroupBox1)
    End Sub

    Public Sub BuildFromEnum(Of T)()
        BuildFromEnumList([Enum].GetValues(GetType(T)))
    End Sub

    ''' <summary>
    ''' One button per distinct value of lst. The value chosen before stays chosen when it is in
    ''' lst; otherwise the first button is chosen.
    ''' </summary>
    Public Sub BuildFromEnumList(lst As IList)
        WasInitialised = False
        Dim oldvalue As Object = EditValue
        For Each rb As RadioButton In lstRadio
            rb.Dispose()
        Next
        GroupBox1.Controls.Clear()
        lstRadio.Clear()
        For Each o As Object In lst
            If lstRadio.Any(Function(r) r.Tag.Equals(o)) Then Continue For
            Dim rb As New RadioButton With {.Text = o.ToString.Replace("_", " "), .Tag = o}
            GroupBox1.Controls.Add(rb)
            lstRadio.Add(rb)
        Next
        SpaceCtls()
        If lstRadio.Count > 0 Then lstRadio(0).Checked = True
        If oldvalue IsNot Nothing Then EditValue = oldvalue
        WasInitialised = True
    End Sub

    Private Sub SpaceCtls()
        If lstRadio.Count = 0 Then Return
        Dim xy As New Spacing.XYCount
        xy.setX(ColumnCount, lstRadio.Count)
        Spacing.SpaceControlsVOrder(lstRadio, GroupBox1.DisplayRectangle, 5, 0, xy)
    End Sub

    Private Sub EnumGroupBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SpaceCtls()
    End Sub

    Private Function FindRadio(value As Object) As RadioButton
        If value Is Nothing Then Return Nothing
        For Each rb As RadioButton In lstRadio
            If rb.Tag.Equals(value) Then Return rb
        Next
        ' A value of another enum type or an integer matches by its number.
        If TypeOf value Is [Enum] OrElse IsNumeric(value) Then
            For Each rb As RadioButton In lstRadio
                If CLng(rb.Tag) = CLng(value) Then Return rb
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The chosen enum value, or Nothing before a build. A value not on a button is ignored.
    ''' </summary>
    Public Property EditValue As Object
        Get
            Dim rb As RadioButton = lstRadio.FirstOrDefault(Function(r) r.Checked)
            If rb Is Nothing Then Return Nothing
            Return rb.Tag
        End Get
        Set(value As Object)
            Dim rb As RadioButton = FindRadio(value)
            If rb IsNot Nothing Then rb.Checked = True
        End Set
    End Property

    Public Sub EnableItem(value As Object, benable As Boolean)
        Dim rb As RadioButton = FindRadio(value)
        If rb IsNot Nothing Then rb.Enabled = benable
    End Sub

    Public Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(ByVal value As String)
            _groupName = value
            GroupBox1.Text = value
        End Set
    End Property

End Class
