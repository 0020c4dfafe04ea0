' Keeps one shared mapper, refreshed on first access, and uses its custom parts to set up the
' three fixed custom grid columns. When a part's number, as text, names a grid column, that column
' may be made visible and take the part's caption. Any of Custom1 to Custom3 left unmatched is
' hidden, whatever the flags say.
Imports DAL.OBJ

Public Class CustomMapper2 : Inherits DAL.Decoding.CustomMapper

    Private Shared _inst As CustomMapper2

    Public Shared ReadOnly Property Inst As CustomMapper2
        Get
            If _inst Is Nothing Then
                _inst = New CustomMapper2
                _inst.InitRefresh()
            End If
            Return _inst
        End Get
    End Property
    Private AllColumns() As String = {"Custom1", "Custom2", "Custom3"}

    Private Function GetTempall() As List(Of String)

        Dim lst As New List(Of String)
        For Each t In AllColumns
            lst.Add(t)
        Next
        Return lst
    End Function

    Public Sub SetCustomColumns(gv As DevExpress.XtraGrid.Views.Grid.GridView, bchangename As Boolean, bmakevisible As Boolean)
        Dim lsttomanange As List(Of String) = GetTempall()

        Dim lstRemove As New List(Of String)
        Dim colname As String

        For Each t In Me._CustomParts.DictValues
            Dim e = t.CustomNum
            colname = e.ToString
            Dim col = gv.Columns(colname)
            If Not col Is Nothing Then
                If (bmakevisible) Then
                    col.Visible = True
                End If
                If bchangename Then
                    col.Caption = t.ColumnName
                End If
                ' Removing matched names leaves only unmatched ones in the list; for example, if
                ' only Custom2 is matched, Custom1 and Custom3 are hidden below.
                lsttomanange.Remove(colname)
            End If
        Next

        For Each col In lsttomanange
            Dim dxcol = gv.Columns(col)
            If (dxcol IsNot Nothing) Then
                dxcol.Visible = False
            End If
        Next
    End Sub

End Class
