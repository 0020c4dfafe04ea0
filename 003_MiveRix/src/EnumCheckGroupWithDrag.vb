''' <summary>
''' Lets the user reorder the check boxes by dragging one box's text onto another, which swaps their
''' captions, tags and checked states while each box keeps its position and Index. Item boxes are
''' CBwithIndex instances given their build index and AllowDrop; Select All stays a plain CheckBox.
''' GetEditList returns the boxes sorted by Index, so their tags come out in the order the user
''' arranged, and checked counts are raised through CheckStateChanged.
''' </summary>
Public Class EnumCheckGroupWithDrag
    Inherits checkGroup

    Public Event CheckStateChanged(CheckCount As Integer)


    ''' <summary>
    ''' Index is set once at creation and is not swapped, so sorting by it gives the on-screen order
    ''' of the boxes.
    ''' </summary>
    Private Class CBwithIndex : Inherits CheckBox : Implements IComparable(Of CBwithIndex)

        Public Property Index As Integer

        Public Sub New()
        End Sub

        Private Sub CBwithIndex_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
            ' GetData returns Nothing for data that is not a CBwithIndex, so other drops are
            ' ignored.
            Dim otherone As CBwithIndex = CType(e.Data.GetData(GetType(CBwithIndex)), CBwithIndex)
            If otherone Is Nothing Then Return

            UpdateMeandSource(otherone)

        End Sub

        Private Sub CBwithIndex_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
            ' Copy matches the effect offered by DoDragDrop; without a matching effect, the drop
            ' is refused.
            e.Effect = DragDropEffects.Copy
        End Sub

        ''' <summary>
        ''' The incoming values are saved first because cb is overwritten before Me. Setting Checked
        ''' on either box raises CheckedChanged when its state changes.
        ''' </summary>
        Friend Sub UpdateMeandSource(cb As CBwithIndex)

            Dim intext As String = cb.Text
            Dim intag As Object = cb.Tag
            Dim chkst As Boolean = cb.Checked
            cb.Text = Me.Text
            cb.Tag = Me.Tag
            cb.Checked = Me.Checked
            Me.Text = intext
            Me.Tag = intag
            Me.Checked = chkst

        End Sub

        Private Sub CBwithIndex_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            ' Only presses more than 15 pixels from the left edge start a drag.
            If e.X > 15 Then
                Me.DoDragDrop(Me, DragDropEffects.Copy)
            End If
        End Sub

        Public Function CompareTo(other As CBwithIndex) As Integer Implements IComparable(Of CBwithIndex).CompareTo
            If Me.Index = other.Index Then
                Return 0
            ElseIf Me.Index > other.Index Then
                Return 1
            Else
                Return -1
            End If
        End Function

    End Class

    Protected Overrides Function GetNewCheckBox(isall As Boolean, index As Integer) As CheckBox
        If Not isall Then
            Dim cb As New CBwithIndex() With {.Index = index, .AllowDrop = True}
            Return cb
        Else
            Return New CheckBox
        End If
    End Function



    Protected Overrides Function getGBText(groupname As String) As String
        Return groupname & " (drag the text to change order)"
    End Function

    ''' <summary>
    ''' Copies the boxes into a typed list and sorts them by Index into creation order, whatever
    ''' order lstCheck holds them in.
    ''' </summary>
    Protected Overrides Function GetEditList() As System.Collections.IList
        Dim lst As New List(Of CBwithIndex)
        For Each chk As CBwithIndex In lstCheck
            lst.Add(chk)
        Next
        lst.Sort()
        Return lst

    End Function

    ''END DRAG DROP


    Protected Overrides Sub chk_CheckStateChanged(sender As Object, e As EventArgs)
        Dim lst As New List(Of CBwithIndex)
        Dim cnt As Integer

        ' Counts the checked boxes and reports the total through CheckStateChanged.
        For Each chk As CBwithIndex In lstCheck
            If chk.Checked Then cnt += 1
        Next

        RaiseEvent CheckStateChanged(cnt)

    End Sub

End Class
