' Holds one report column's field binding, header text, format and relative width weight, and lays
' visible columns out across a band. The shared SetWidths methods first sum the weights of visible
' columns, then give each visible column its proportional share of the available width.
' SetWidthsandLefts does the same and also places each visible column at a running x, so columns
' sit side by side from the given point. Hidden columns keep whatever Width and Loc they had
' before.
Namespace ReportLayout
Public Class Column
    Public Enum Orientation
        Left = 1
        Centre = 2
        Right = 3
    End Enum
    Dim _FieldName As String
    Dim _Header As String
    Dim _Format As String
    Dim _Index As Integer
    Dim _RelativeWidth As Integer
    ''' <summary>
    ''' Set only by the SetWidths methods; zero until one of them has run.
    ''' </summary>
    Friend Property Width As Integer         'there may or may not be headers but given here, not in page head
    Property Loc As Point            'there may or may not be headers but given here, not in page head
    Property HeaderOrientation As Orientation = Orientation.Left
    Property FieldOrientation As Orientation = Orientation.Left
    Property ColumnVisible As Boolean = True


    ''' <summary>
    ''' An empty header falls back to the field name, so every column has header text.
    ''' </summary>
    Public Sub New(FieldName As String, Index As Integer, RelativeWidth As Integer, Optional Header As String = "", Optional Format As String = "")
        _FieldName = FieldName
        If Header <> "" Then
            _Header = Header
        Else
            _Header = FieldName
        End If
        _Format = Format
        _Index = Index
        _RelativeWidth = RelativeWidth
    End Sub
    'set the width of the columns in a a particular band
    Public Shared Sub SetWidths(wid As Integer, dict As Dictionary(Of String, Column))

        'set the total relative widths.
        Dim TotalRelativeWidth As Integer
        Dim col As Column

        ' Hidden columns add nothing to the total, so their share goes to the visible ones.
        For Each col In dict.Values
            If col.ColumnVisible Then TotalRelativeWidth += col.RelativeWidth
        Next

        For Each col In dict.Values
            If col.ColumnVisible Then
                ' The share is computed as a Double and rounded on assignment: with wid 100 and
                ' weights 1, 1, 1 each column gets 33, leaving 1 unit unused. Visible columns need
                ' a non-zero total weight for this division.
                col.Width = (wid * col.RelativeWidth) / TotalRelativeWidth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same proportional split as the dictionary overload, applied to the columns in list order.
    ''' </summary>
    Public Shared Sub SetWidths(wid As Integer, lst As List(Of Column))

        'set the total relative widths.
        Dim TotalRelativeWidth As Integer
        Dim col As Column

        For Each col In lst
            If col.ColumnVisible Then TotalRelativeWidth += col.RelativeWidth
        Next

        For Each col In lst
            If col.ColumnVisible Then
                col.Width = (wid * col.RelativeWidth) / TotalRelativeWidth
            End If
        Next
    End Sub

    'set the width and position of the columns in a particular band
    Public Shared Sub SetWidthsandLefts(Of t As Column)(Loc As Point, wid As Integer, dict As IDictionary(Of String, t))

        'set the total relative widths.
        Dim TotalRelativeWidth As Integer
        Dim col As Column
        Dim x = Loc.X


        For Each col In dict.Values
            If col.ColumnVisible Then TotalRelativeWidth += col.RelativeWidth
        Next

        For Each col In dict.Values
            If col.ColumnVisible Then
                col.Width = (wid * col.RelativeWidth) / TotalRelativeWidth
                col.Loc = New Point(x, Loc.Y)
                ' x advances by the rounded width: with Loc.X 2 and widths 100 and 200, the lefts
                ' are 2 and 102.
                x += col.Width
            End If
        Next
    End Sub


    Property FieldName As String
        Get
            Return _FieldName
        End Get
        Set(value As String)
            _FieldName = value
        End Set
    End Property

    Property Header As String
        Get
            Return _Header
        End Get
        Set(value As String)
            _Header = value
        End Set
    End Property

    Property Format As String
        Get
            Return _Format
        End Get
        Set(value As String)
            _Format = value
        End Set
    End Property

    Property Index As Integer
        Get
            Return _Index
        End Get
        Set(value As Integer)
            _Index = value
        End Set
    End Property

    Property RelativeWidth As Integer
        Get
            Return _RelativeWidth
        End Get
        Set(value As Integer)
            _RelativeWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after SetWidthsandLefts has placed the column.
    ''' </summary>
    ReadOnly Property Left As Integer
        Get
            Return Loc.X
        End Get
    End Property
End Class
End Namespace
