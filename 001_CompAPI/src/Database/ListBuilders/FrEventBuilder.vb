Imports CompAPI.Database.FacialRec

Namespace Database.ListBuilders
''' <summary>
''' Singleton for face-recognition events. It can filter by a single ID or by a composed
''' Wherebuilder condition.
''' </summary>
Friend Class FrEventBuilder
    Inherits ListBuilder(Of FREvent)
    Private Shared _inst As FrEventBuilder

    Friend Shared ReadOnly Property Inst As FrEventBuilder
        Get
            If _inst Is Nothing Then
                _inst = New FrEventBuilder
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' A Wherebuilder supplies the whole clause. Any other non-null value filters FREvent_ID by its
    ''' raw text, and Nothing returns every row.
    ''' </summary>
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        Dim Str = ""
        Dim whbuilder = TryCast(whereobj, Wherebuilder)
        If whbuilder IsNot Nothing Then
            Str = whbuilder.GetWhere
        Else
            If whereobj IsNot Nothing Then
                Str = " Where FREvent_ID = " & whereobj.ToString
            End If
        End If
        Return Str
    End Function

    ''' <summary>
    ''' Collects column = value conditions and joins them with " and ". Example: New
    ''' Wherebuilder(5), then AddColValue("Camera", 2), gives " Where FREvent_ID = 5 and Camera =
    ''' 2".
    ''' </summary>
    Public Class Wherebuilder
        Public Lst As List(Of colval)
        Sub New(FREvent_ID As Long)
            Lst = New List(Of colval)
            Lst.Add(New colval(FREvent_ID))
        End Sub
        Sub New()
            Lst = New List(Of colval)
        End Sub
        Public Sub AddColValue(ColumName As String, value As Object)
            Lst.Add(New colval(columName:=ColumName, value:=value))
        End Sub
        Public Sub AddColValue(colval As colval)
            Lst.Add(colval)
        End Sub
        ''' <summary>
        ''' Overridable so that subclasses can build the clause differently. The joined text is
        ''' added after the table name with no further checks.
        ''' </summary>
        Public Overridable Function GetWhere() As String
            Dim Str = ""
            Str = " Where "
            Dim i = 0
            For Each cv In Lst
                If i > 0 Then
                    Str += " and "
                End If
                Str += cv.getwhere
                i += 1
            Next
            Return Str
        End Function
        ''' <summary>
        ''' A single equality condition. The column defaults to FREvent_ID when only a value is
        ''' given.
        ''' </summary>
        Public Class colval
            Public ColumName As String = "FREvent_ID"
            Public value As Object
            Sub New(value As Object)
                Me.value = value
            End Sub
            Sub New(columName As String, value As Object)
                Me.ColumName = columName
                Me.value = value
            End Sub
            ''' <summary>
            ''' value.ToString is inserted without quotes, so string values must already be in
            ''' SQL-literal form. value must not be Nothing.
            ''' </summary>
            Public Overridable Function getwhere() As String
                Return ColumName & " = " & value.ToString
            End Function

        End Class


    End Class
End Class
End Namespace
