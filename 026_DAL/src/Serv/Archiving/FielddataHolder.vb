' Turns one column-description row, carrying DataType, ColumnSize, AllowDBNull and ColumnName
' fields, into a SQL column-definition fragment. The private type-name and size properties feed
' FieldString, which joins the bracketed name, the bracketed type, an optional length and the
' nullability clause into one string.
Namespace Serv.Archiving
Public Class FielddataHolder
    ''' <summary>
    ''' Column-description row given at construction; every property reads it again on each access
    ''' rather than caching a result.
    ''' </summary>
    Private myField As DataRow

    Public Sub New(dr As DataRow)
        myField = dr
    End Sub

    Private ReadOnly Property DataTypeName() As String
        Get
            Dim result As String

            Dim ty As Type = myField("DataType")
            ' The seven CLR types listed below map to a SQL type name; any other type becomes sql_variant.
            Select Case ty.Name

                Case "String"
                    result = "varchar"
                Case "Int32"
                    result = "int"
                Case "Int16"
                    result = "smallint"
                Case "DateTime"
                    result = "datetime"
                Case "Int64"
                    result = "bigint"
                Case "Boolean"
                    result = "bit"
                Case "Single"
                    result = "real"
                Case Else
                    result = "sql_variant"

            End Select
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Only String columns get a length suffix; every other type yields an empty string, which
    ''' leaves two spaces in FieldString.
    ''' </summary>
    Private ReadOnly Property Size() As String
        Get
            Dim ty As Type = myField("DataType")
            Select Case ty.Name

                Case "String"
                    Dim sz As Integer = myField("ColumnSize")
                    ' Lengths above 8000 switch to (max): a ColumnSize of 10000 gives "(max)",
                    ' while 50 gives "(50)".
                    If sz > 8000 Then Return "(max)"
                    Return "(" & sz & ")"
                Case Else

            End Select
            Return ""
        End Get
    End Property

    Public ReadOnly Property Nulstr() As String
        Get
            If myField("AllowDBNull") = True Then
                Return "NULL"
            Else
                Return "NOT NULL"
            End If
        End Get
    End Property

    Public ReadOnly Property ColumnName() As String
        Get
            Return myField("ColumnName")
        End Get
    End Property

    Public ReadOnly Property FieldName() As String
        Get
            Return "[" & myField("ColumnName") & "]"
        End Get
    End Property

    Public ReadOnly Property FieldString() As String
        Get
            ' Example: a nullable String column Name with ColumnSize 50 gives "[Name] [varchar]
            ' (50) NULL", and a non-null Int32 column Id gives "[Id] [int]  NOT NULL" with two
            ' spaces because Size is empty.
            Return FieldName & " [" & DataTypeName & "] " & Size & " " & Nulstr
        End Get
    End Property
End Class
End Namespace
