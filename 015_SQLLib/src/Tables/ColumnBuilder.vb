' Describes table columns for SQL Server inserts and turns them into INSERT text plus
' SqlParameters. TableBuilder owns a DataTable, and its Addcolumn attaches a ColumnBuilder to each
' new column under the extended-property key "ColumnBuilder"; the shared helpers read that key
' back from any DataTable. When no column carries a builder, the helpers fall back to the plain
' DataColumn names. The INSERT text and the parameter list must agree: each placeholder is "@"
' plus the column name, and each parameter's SourceColumn names the row column that supplies its
' value.
Imports System.Data.SqlClient
Imports DBObjects.ObjData
Imports System.Runtime.CompilerServices


Namespace Tables
Public Class ColumnBuilder
    Public Allownull As Boolean = True
    Public Property defaultval As Object = Nothing
    Public isuniqueid As Boolean = False
    Public Property Parent As TableBuilder
    ' Summary:
    '     Gets or sets the maximum size, in bytes, of the data within the column.
    '
    ' Returns:
    '     The maximum size, in bytes, of the data within the column. The default value
    '     is inferred from the System.Data.SqlDbType.
    Public Property Size As Integer = 50
    Public Property ColumnName As String
    Public Property ColumnType As SqlDbType = SqlDbType.VarChar
    Public Property ShouldWrite As Boolean = True
    ''' <summary>
    ''' The caller sets this position; the constructor that takes a parent leaves it at 0.
    ''' </summary>
    Public Property Index As Integer
    Public Sub New(ColumnName As String, ShouldWrite As Boolean, index As Integer)
        Me.ColumnName = ColumnName
        Me.ShouldWrite = ShouldWrite
        Me.Index = index
    End Sub
    ''' <summary>
    ''' Copies every setting but takes a new index; Parent refers to the same TableBuilder, not a
    ''' copy.
    ''' </summary>
    Public Sub New(cb As ColumnBuilder, index As Integer)
        With cb
            Me.ColumnName = .ColumnName
            Me.ShouldWrite = .ShouldWrite
            Me.Index = index
            Me.Size = .Size
            Me.ColumnType = .ColumnType
            Me.Allownull = .Allownull
            Me.isuniqueid = .isuniqueid
            Me.defaultval = .defaultval
            Me.Parent = .Parent

        End With

    End Sub
    Public Sub New(parent As TableBuilder, columnName As String, Optional columnType As SqlDbType = SqlDbType.VarChar, Optional Allownull As Boolean = True, Optional size As Integer = 50)

        Me.Parent = parent
        Me.ColumnName = columnName
        Me.ColumnType = columnType
        Me.Size = size
        Me.Allownull = Allownull
    End Sub

    Public Function AddParamater(cmd As SqlCommand) As SqlParameter
        ' Only the name and SqlDbType are given here, so column "Name" becomes parameter "@Name"
        ' with no size set.
        Dim p As SqlParameter = cmd.Parameters.Add("@" + ColumnName, ColumnType)
        ' SourceColumn lets an adapter fill the parameter from the row column of the same name.
        p.SourceColumn = ColumnName

        Return p
    End Function

    Public Shared Sub AddParameters(dt As DataTable, cmd As SqlCommand)
        ' When no column has a builder, every column gets a parameter with no SqlDbType set.
        If HasBuilders(dt) = False Then
            AddParametersfromcols(dt, cmd)
            Return
        End If

        Dim cb As ColumnBuilder

        For Each col As DataColumn In dt.Columns()
            ' Columns without a builder are skipped, which keeps the parameter set in step with
            ' the columns GetAddnewSQL lists.
            cb = DirectCast(col.ExtendedProperties("ColumnBuilder"), ColumnBuilder)
            If cb IsNot Nothing Then
                cb.AddParamater(cmd)
            End If

        Next

    End Sub

    Public Shared Sub AddParametersfromcols(dt As DataTable, cmd As SqlCommand)

        For Each col As DataColumn In dt.Columns()

            ' No SqlDbType is set, so the type is inferred from the value assigned later.
            Dim p As SqlParameter = New SqlParameter
            p.ParameterName = "@" + col.ColumnName
            p.SourceColumn = col.ColumnName
            cmd.Parameters.Add(p)
        Next

    End Sub

    Public Shared Function GetAddnewSQL(dt As DataTable) As String
        If HasBuilders(dt) = False Then
            Return GetAddnewSQLFromcolnames(dt)
        End If
        Dim cnt As Integer
        Dim sb As String
        Dim cb As ColumnBuilder

        sb = "Insert into " & dt.TableName & " ("
        cnt = 0
        For Each col As DataColumn In dt.Columns()
            cb = DirectCast(col.ExtendedProperties("ColumnBuilder"), ColumnBuilder)
            If cb IsNot Nothing Then
                ' cnt only decides whether a comma goes before the name.
                If cnt = 0 Then
                    sb = sb & cb.ColumnName
                Else
                    sb = sb & "," & cb.ColumnName
                End If
                cnt += 1
            End If

        Next
        sb = sb + ") Values ("
        cnt = 0
        ' The second pass walks the same columns in the same order, so the placeholders line up
        ' with the column list.
        For Each col As DataColumn In dt.Columns()
            cb = DirectCast(col.ExtendedProperties("ColumnBuilder"), ColumnBuilder)


            If cb IsNot Nothing Then
                If cnt = 0 Then
                    sb = sb & "@" & cb.ColumnName
                Else
                    sb = sb & ",@" & cb.ColumnName
                End If
                cnt += 1
            End If

        Next
        sb = sb + ");"
        Return sb

    End Function

    ''' <summary>
    ''' An empty table yields False, so it goes to the column-name path.
    ''' </summary>
    Private Shared Function HasBuilders(dt As DataTable) As Boolean

        For Each col As DataColumn In dt.Columns()
            If col.ExtendedProperties("ColumnBuilder") IsNot Nothing Then
                Return True
            End If

        Next
        Return False

    End Function

    ''' <summary>
    ''' Every column is taken whatever its ShouldWrite value; a table T with no columns gives
    ''' "Insert into T () Values ();".
    ''' </summary>
    Public Shared Function GetAddnewSQLFromcolnames(dt As DataTable) As String
        Dim cnt As Integer
        Dim sb As String

        sb = "Insert into " & dt.TableName & " ("
        cnt = 0
        For Each col As DataColumn In dt.Columns()

            If cnt = 0 Then
                sb = sb & col.ColumnName
            Else
                sb = sb & "," & col.ColumnName
            End If
            cnt += 1

        Next

        sb = sb + ") Values ("
        cnt = 0
        For Each col As DataColumn In dt.Columns()

            If cnt = 0 Then
                sb = sb & "@" & col.ColumnName
            Else
                sb = sb & ",@" & col.ColumnName
            End If
            cnt += 1

        Next

        sb = sb + ");"
        Return sb

    End Function

    ''' <summary>
    ''' Equality rests on ColumnName alone, so two builders with the same name but a different type
    ''' or size compare equal, e.g. in List.Contains.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim cb As ColumnBuilder = TryCast(obj, ColumnBuilder)
        If cb Is Nothing Then
            Return False
        End If

        Return ColumnName = cb.ColumnName
    End Function
End Class

Public Class TableBuilder
    Public Dt As DataTable
    Public Sub New(tableName As String)
        Dt = New DataTable(tableName)

    End Sub

    ''' <summary>
    ''' The DataColumn itself gets the default string type; SqlDbType, size and nullability live
    ''' only in the attached builder. A duplicate name makes Columns.Add throw before any builder is
    ''' attached.
    ''' </summary>
    Public Function Addcolumn(columnName As String, Optional columnType As SqlDbType = SqlDbType.VarChar, Optional Allownull As Boolean = True, Optional size As Integer = 50) As ColumnBuilder
        Dim cb As ColumnBuilder = New ColumnBuilder(Me, columnName, columnType, Allownull, size)
        Dim dc As DataColumn = Dt.Columns.Add(columnName)
        dc.ExtendedProperties.Add("ColumnBuilder", cb)

        Return cb
    End Function

    ''' <summary>
    ''' Produces the same text as the shared GetAddnewSQL for builder columns, but has no fallback:
    ''' columns without a builder are left out.
    ''' </summary>
    Public Function GetAddnewSQL() As String
        Dim cnt As Integer
        Dim sb As String
        Dim cb As ColumnBuilder

        sb = "Insert into " & Dt.TableName & " ("
        cnt = 0
        For Each dc As DataColumn In Dt.Columns()
            cb = DirectCast(dc.ExtendedProperties("ColumnBuilder"), ColumnBuilder)
            If cb IsNot Nothing Then
                If cnt = 0 Then
                    sb = sb & cb.ColumnName
                Else
                    sb = sb & "," & cb.ColumnName
                End If
                cnt += 1
            End If

        Next
        sb = sb + ") Values ("
        cnt = 0
        For Each dc As DataColumn In Dt.Columns()
            cb = DirectCast(dc.ExtendedProperties("ColumnBuilder"), ColumnBuilder)


            If cb IsNot Nothing Then
                If cnt = 0 Then
                    sb = sb & "@" & cb.ColumnName
                Else
                    sb = sb & ",@" & cb.ColumnName
                End If
                cnt += 1
            End If

        Next
        sb = sb + ");"
        Return sb

    End Function

    ''' <summary>
    ''' Adds typed parameters in column order for builder columns only, matching this class's
    ''' GetAddnewSQL.
    ''' </summary>
    Public Sub AddParameters(cmd As SqlCommand)

        Dim cb As ColumnBuilder

        For Each dc As DataColumn In Dt.Columns()
            cb = DirectCast(dc.ExtendedProperties("ColumnBuilder"), ColumnBuilder)
            If cb IsNot Nothing Then
                cb.AddParamater(cmd)
            End If

        Next

    End Sub
End Class
End Namespace
