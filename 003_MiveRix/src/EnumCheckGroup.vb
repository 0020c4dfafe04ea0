' Shows the values of an enum or a list of objects as a grid of check boxes inside GroupBox1, with
' a bold "Select All" box first, and reports the user's choices through events and properties. The
' Build methods store the list and element type, then BuildCheckBoxes recreates the boxes, lays
' them out through the Spacing helper and shrinks fonts to fit; Resize repeats only the layout.
' Selection handlers keep Select All in step with the item boxes and keep at least one item box
' checked. WasInitialised is cleared during builds and EditValue writes so that
' OneSelectionChanged is not raised by code-driven changes.
Imports ControlPos

Public Class EnumCheckGroup

    Public Enum TestValues
        Test_1
        Test_2
        Test_3
        Test_4
        Test_5
        Test_6
    End Enum

    Public Property ColumnCount As Integer = 2

    ''' <summary>
    ''' Boxes in layout order, with Select All always added first so that it takes the first slot.
    ''' </summary>
    Private lstctl As New List(Of CheckBox)
    ''' <summary>
    ''' Starts with the TestValues members, so the control shows boxes before any Build method is
    ''' called.
    ''' </summary>
    Private _lstvalues As Collections.IList = [Enum].GetValues(GetType(TestValues))

    Protected WithEvents _chkAll As CheckBox

    Private _bUseNamedObjects As Boolean

    Public Delegate Sub OneSelectionChangedEventHandler(bIsSelected As Boolean, Listobj As Object)
    Public Event OneSelectionChanged As OneSelectionChangedEventHandler


    Public Delegate Sub AllObjectsareSelectedEventHandler(lstvalues As IList)
    Public Event AllObjectsareSelected As AllObjectsareSelectedEventHandler


    Private _raiseall As Boolean

    Protected _groupName As String
    Private _WasInitialised As Boolean

    ''' <summary>
    ''' Counts Select All as well as the item boxes.
    ''' </summary>
    Public ReadOnly Property ControlCount As Integer
        Get
            Return GroupBox1.Controls.Count
        End Get
    End Property

    ''' <summary>
    ''' Insets the group box client area below the caption (13 pixels with text, 6 without), then
    ''' tries to make the height a whole multiple of the row count. With height 100 and 7 rows,
    ''' 100/7 rounds to 14 and 14*7 = 98 leaves Diff 2, so the inset area is used as is. With 6
    ''' rows, 100/6 rounds to 17, 17*6 = 102 gives Diff -2, so the area moves down by 6/3 = 2 and
    ''' shrinks to 102-6 = 96.
    ''' </summary>
    Private Function GetEnumRect() As Rectangle

        Dim GBrect As Rectangle = GroupBox1.ClientRectangle
        Dim vcount As Integer = GetMaxVCount()
        Dim CRect As Rectangle
        If GroupBox1.Text = "" Then
            CRect = New Rectangle(GBrect.X, GBrect.Y + 6, GBrect.Width, GBrect.Height - 7)
        Else
            CRect = New Rectangle(GBrect.X, GBrect.Y + 13, GBrect.Width, GBrect.Height - 14)
        End If
        
        Dim newht As Integer = CInt(Math.Round(CRect.Height / vcount)) * vcount
        Dim Diff As Integer = CRect.Height - newht

        ' *** This code may need adjusting when full enum width is decided *** '
        Dim rect As Rectangle
        If Diff < 0 Then
            rect = New Rectangle(CRect.X, CRect.Y + vcount / 3, CRect.Width, newht - vcount)
        Else
            rect = CRect
        End If
        Return rect

    End Function

    ''' <summary>
    ''' Enum members show with underscores as spaces, so Test_1 reads "Test 1"; named objects show
    ''' their DisplayName.
    ''' </summary>
    Protected Overridable Function Getchecktext(obj As Object) As String
        If _bUseNamedObjects Then
            Return DirectCast(obj, GPI.IDisplayFieldObject).DisplayName
        Else
            Return obj.ToString.Replace("_", " ")
        End If

    End Function

    ''' <summary>
    ''' Override point for subclasses that need their own CheckBox type; isall is True only for
    ''' Select All, whose index is -1.
    ''' </summary>
    Protected Overridable Function GetNewCheckBox(isall As Boolean, index As Integer) As CheckBox
        Return New CheckBox
    End Function

    ''' <summary>
    ''' With build False, and once boxes exist, only layout and fonts are redone; otherwise every
    ''' item box is unhooked, disposed and recreated from _lstvalues. Select All is kept and
    ''' re-added rather than disposed.
    ''' </summary>
    Private Sub BuildCheckBoxes(build As Boolean)

        Dim chk1 As CheckBox
        Dim chkindex As Integer

        If Not _lstvalues Is Nothing Then
            If lstctl.Count = 0 Or build = True Then

                For Each oldchk As CheckBox In lstctl
                    If oldchk IsNot _chkAll Then
                        RemoveHandler oldchk.CheckedChanged, AddressOf chk_CheckedChanged
                        Dim oldFont As Font = oldchk.Font
                        oldchk.Dispose()
                        ReleaseFont(oldFont)
                    End If
                Next
                lstctl.Clear()
                GroupBox1.Controls.Clear()

                If _chkAll Is Nothing Then
                    Dim bfnt As New Font(Me.Font, FontStyle.Bold)
                    _chkAll = GetNewCheckBox(True, -1)
                    _chkAll.Font = bfnt
                    _chkAll.Text = "Select All"
                    _chkAll.Checked = False
                End If

                GroupBox1.Controls.Add(_chkAll)
                lstctl.Add(_chkAll)

                chkindex = 0
                ' Each box keeps its source value in Tag, which EditValue and AllSelected read
                ' back later.
                For Each o As Object In _lstvalues
                    chk1 = GetNewCheckBox(False, chkindex)
                    chk1.Text = Getchecktext(o)
                    chk1.Tag = o
                    GroupBox1.Controls.Add(chk1)
                    lstctl.Add(chk1)
                    AddHandler chk1.CheckedChanged, AddressOf chk_CheckedChanged
                    chkindex += 1
                Next

                ' Layout comes before the font check because both use the row count of the boxes
                ' just added. All boxes then end up checked, so a fresh build starts with
                ' everything selected.
                SpaceCtls()
                ChecksizeUpdateFont()
                SetFirstSelected()
                SelectAll()

                ' *** Calling event - may not be needed but makes sense *** '
                If WasInitialised Then
                    RaiseEvent AllObjectsareSelected(_lstvalues)
                End If

            Else
                SpaceCtls()
                ChecksizeUpdateFont()

            End If
        End If
    End Sub

    Private Sub SpaceCtls()
        Dim xy As New Spacing.XYCount
        xy.setX(_ColumnCount, lstctl.Count)
        Spacing.SpaceControlsVOrder(lstctl, GetEnumRect(), 5, 0, xy)
    End Sub

    ''' <summary>
    ''' Counts Select All as a cell, so 6 values plus Select All in 2 columns gives Ceiling(7/2) = 4
    ''' rows.
    ''' </summary>
    Private Function GetMaxVCount() As Integer
        Return Math.Ceiling(GroupBox1.Controls.Count / _ColumnCount)
    End Function

    ''' <summary>
    ''' Shrinks every font when the rows cannot fit at the form font size plus 6 points per row;
    ''' otherwise it restores the form font size. With a 96-pixel area, a font size of 8.25 fits
    ''' 96/14.25 ≈ 6.7 rows, so 4 rows keep the normal size. Select All is found by its caption and
    ''' stays bold.
    ''' </summary>
    Private Sub ChecksizeUpdateFont()
        Dim rect As Rectangle = GetEnumRect()
        Dim vcount As Integer = GetMaxVCount()

        If vcount > rect.Height / (Me.Font.Size + 6) Then
            Dim newsize As Single = rect.Height / vcount - 6.5
            For Each c In GroupBox1.Controls
                Dim oldFont As Font = c.Font
                If c.Text = "Select All" Then
                    c.Font = New Font(Me.Font.Name, newsize, FontStyle.Bold, Me.Font.Unit)
                Else
                    c.Font = New Font(Me.Font.Name, newsize, FontStyle.Regular, Me.Font.Unit)
                End If
                ReleaseFont(oldFont)
            Next
        Else
            For Each c In GroupBox1.Controls
                Dim oldFont As Font = c.Font
                If c.Text = "Select All" Then
                    c.Font = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Bold, Me.Font.Unit)
                Else
                    c.Font = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Regular, Me.Font.Unit)
                End If
                ReleaseFont(oldFont)
            Next
        End If

    End Sub

    Private Sub ReleaseFont(fnt As Font)
        ' A box without its own font reports the inherited one, which is not ours to release.
        If fnt IsNot Nothing AndAlso fnt IsNot GroupBox1.Font AndAlso fnt IsNot Me.Font Then
            fnt.Dispose()
        End If
    End Sub

#Region "Selection Handlers"

    ''' <summary>
    ''' Unchecking the last checked item is undone at once, so at least one item always stays
    ''' selected. When every item is checked, Select All is checked instead and OneSelectionChanged
    ''' is not raised.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs)

        If AreAllSelected Then
            _chkAll.Checked = True
        Else
            _chkAll.Checked = False
            Dim chk As CheckBox = CType(sender, CheckBox)
            If chk.Checked = False Then
                If NoneSelected Then
                    ' This assignment re-enters the handler with the box checked, and that second
                    ' pass raises the event before Return.
                    chk.Checked = True
                    Return
                End If
            End If
            If WasInitialised Then
                RaiseEvent OneSelectionChanged(chk.Checked, chk.Tag)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every control in the group box is cast to CheckBox, so only check boxes may be added to it.
    ''' With no item boxes, both this property and AreAllSelected return True.
    ''' </summary>
    Public ReadOnly Property NoneSelected As Boolean
        Get
            For Each c As CheckBox In GroupBox1.Controls
                If _chkAll IsNot c Then
                    If c.Checked Then Return False
                End If
            Next
            Return True
        End Get
    End Property

    Public ReadOnly Property AreAllSelected As Boolean
        Get
            For Each c As CheckBox In GroupBox1.Controls
                If _chkAll IsNot c Then
                    If Not c.Checked Then
                        Return False
                    End If
                End If
            Next
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Unchecking Select All while every item is checked is reversed, so the user cannot clear
    ''' everything from here; Select All clears only through chk_CheckedChanged when an item box is
    ''' unchecked. AllObjectsareSelected is raised here whether or not WasInitialised is set.
    ''' </summary>
    Private Sub _chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles _chkAll.CheckedChanged

        If _chkAll.Checked Then
            SelectAll()
            RaiseEvent AllObjectsareSelected(_lstvalues)
        Else
            ' *** If at the last one deselected - then resetting at frmsingle - 
            ' there seems to be a multiple event parallel processing thing owing
            ' to multiple events to a single object in a for loop - which then also
            ' includes the last because OnSelectionChangedEvents are triggered from changes 
            ' to the underlying object from code - and the _chkAll is triggered by 
            ' a user click rather than an underlying object change.
            If AreAllSelected Then
                _chkAll.Checked = True
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' Includes Select All, and each state change on an item box runs chk_CheckedChanged.
    ''' </summary>
    Public Sub SelectAll()

        For Each c As CheckBox In GroupBox1.Controls
            c.Checked = True
        Next

    End Sub
#End Region

#Region "Overrides and handlers"

    Private Sub EnumCheckGroup_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        BuildCheckBoxes(False)

    End Sub

    Public Sub BuildFromEnumList(Of t)(lstenum As IList)
        WasInitialised = False

        ' stype sets the element type of the list that AllSelected builds.
        stype = GetType(t)  ''KEEP THIS HERE
        _bUseNamedObjects = False
        _lstvalues = lstenum
        BuildCheckBoxes(True)
        WasInitialised = True

    End Sub

    Public Sub BuildFromEnum(Of t)()

        WasInitialised = False

        stype = GetType(t)
        _bUseNamedObjects = False

        _lstvalues = [Enum].GetValues(GetType(t))
        BuildCheckBoxes(True)

        WasInitialised = True

    End Sub

    Public Sub BuildFromBaseObjects(Of t As {GPI.IDisplayFieldObject, GPI.IPK})(lst As List(Of t))

        WasInitialised = False
        stype = GetType(t)
        _bUseNamedObjects = True
        _lstvalues = lst
        BuildCheckBoxes(True)
        WasInitialised = True

    End Sub

    ''' <summary>
    ''' Returns the primary key for named objects, or the enum's numeric value as text, so Test_3
    ''' gives "2".
    ''' </summary>
    Protected Overridable Function GetIntValFromCHK(chk As CheckBox) As String

        If _bUseNamedObjects Then
            Return CType(chk.Tag, GPI.IPK).PrimaryKey
        Else
            Return CInt(chk.Tag)
        End If

    End Function

    ''' <summary>
    ''' Reads as the checked values joined by commas in control order, for example "0,2"; reads as
    ''' an empty string when no item box is checked.
    ''' </summary>
    Public Overridable Property EditValue As String
        Get
            Dim strret As String = ""
            Dim cnt As Integer = 0

            For Each c As CheckBox In GroupBox1.Controls
                If c IsNot _chkAll Then
                    If c.Checked Then
                        If cnt = 0 Then
                            strret = GetIntValFromCHK(c)
                        Else
                            strret &= "," & GetIntValFromCHK(c)
                        End If
                        cnt += 1
                    End If
                End If
            Next

            Return strret
        End Get
        Set(value As String)
            ' Nothing leaves the boxes unchanged. Boxes are set one at a time, so the last one
            ' left checked is forced back on by chk_CheckedChanged; a value that matches nothing
            ' therefore still leaves one box checked.
            If Not value Is Nothing Then
                WasInitialised = False
                Dim lstint As List(Of Integer) = CR.PropertyConverter.GetIntlistFromString(value)
                For Each c As CheckBox In GroupBox1.Controls
                    If c IsNot _chkAll Then
                        ' Each string key is compared against the integer list through an implicit
                        ' conversion.
                        If lstint.Contains(GetIntValFromCHK(c)) Then
                            c.Checked = True
                        Else
                            c.Checked = False
                        End If
                    End If
                Next

                WasInitialised = True

            End If
        End Set
    End Property

    Public Sub SetFirstSelected()

        If GroupBox1.Controls.Count > 0 Then
            DirectCast(GroupBox1.Controls(0), CheckBox).Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Setting a caption changes the inset in GetEnumRect, which takes effect at the next
    ''' BuildCheckBoxes call.
    ''' </summary>
    Public Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(ByVal value As String)
            _groupName = value
            GroupBox1.Text = getGBText()
        End Set
    End Property

    Protected Overridable Function getGBText() As String
        Return _groupName
    End Function

    ''' <summary>
    ''' False during builds and EditValue writes; while False, OneSelectionChanged and the
    ''' end-of-build AllObjectsareSelected are not raised.
    ''' </summary>
    Public Property WasInitialised() As Boolean
        Get
            Return _WasInitialised
        End Get
        Set(ByVal value As Boolean)
            _WasInitialised = value
        End Set
    End Property

    Private stype As Type

    ''' <summary>
    ''' Returns a List(Of stype) filled with the tags of the checked item boxes, or Nothing before
    ''' any Build method has run.
    ''' </summary>
    Public ReadOnly Property AllSelected As IList
        Get
            If Not stype Is Nothing Then
                Dim lst As IList = CType(GetListInstance(stype), IList)
                For Each c As CheckBox In GroupBox1.Controls
                    If c IsNot _chkAll Then
                        If c.Checked Then
                            lst.Add(c.Tag)
                        End If
                    End If
                Next
                Return lst
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Creates an empty List(Of stype); GetType(Integer), for example, yields a List(Of Integer).
    ''' </summary>
    Public Shared Function GetListInstance(stype As Type) As Object
        Dim Container As Type = GetType(List(Of )).MakeGenericType(stype)
        Return Activator.CreateInstance(Container)
    End Function

    Public ReadOnly Property AllValues As Collections.IList
        Get
            Return _lstvalues
        End Get
    End Property

#End Region

End Class
