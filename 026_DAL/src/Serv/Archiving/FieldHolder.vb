Namespace Serv.Archiving
''' <summary>
''' Wraps one row of GetSchemaTable and renders it as a column definition for CREATE TABLE or ALTER
''' TABLE.
''' </summary>
Public Class FieldHolder

    ''' <summary>
    ''' Maps the CLR type name of the schema row's DataType column to a SQL Server type keyword,
    ''' matched by exact name, so a nullable or other wrapped type falls through to Nothing.
    ''' </summary>
    Private ReadOnly Property DataTypeName() As String
        Get
            ' The DataType cell holds a System.Type object, and its short Name (for example
            ' "Int32" or "Byte[]") is what the cases below compare against.
            Dim typ As Type = myField("DataType")
            Dim DataTypeStr As String = typ.Name
            Select Case DataTypeStr
                Case "String"
                    Return "varchar"
                Case "Int32"
                    Return "int"
                Case "Int16"
                    Return "smallint"
                Case "DateTime"
                    Return "datetime"
                Case "Int64"
                    Return "bigint"
                Case "Boolean"
                    Return "bit"
                Case "Single"
                    Return "real"
                Case "Decimal"
                    Return "decimal"
                Case "Double"
                    Return "float"
                Case "Byte"
                    Return "tinyint"
                Case "Guid"
                    Return "uniqueidentifier"
                Case "Byte[]"
                    Return "varbinary"

            End Select
            ' A type outside this list gives Nothing, which leaves an empty type in FieldString.
            Return Nothing

        End Get
    End Property
    ''' <summary>
    ''' Returns the length or precision suffix for types that need one; every other type gets an
    ''' empty string.
    ''' </summary>
    Private ReadOnly Property Size() As String
        Get
            Dim typ As Type = myField("DataType")
            Dim DataTypeStr As String = typ.Name
            Select Case DataTypeStr
                Case "String", "Byte[]"
                    ' Strings and binaries get a length, e.g. ColumnSize 50 gives "(50)".
                    Dim colSize As Integer = CInt(myField("ColumnSize"))
                    ' Lengths above 8000 bytes cannot be declared explicitly, so for example
                    ' ColumnSize 10000 gives "(max)".
                    If colSize > 8000 Then Return "(max)"
                    Return "(" & colSize & ")"
                Case "Decimal"
                    ' Precision and scale come from the schema row, so precision 18 and scale 2
                    ' give "(18,2)".
                    Return "(" & CInt(myField("NumericPrecision")) & "," & CInt(myField("NumericScale")) & ")"
            End Select
            Return ""

        End Get
    End Property

    ''' <summary>
    ''' Keeps the schema row, and every property reads from it again on each call.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        myField = dr
    End Sub
    Private myField As DataRow
    Public ReadOnly Property Nulstr() As String
        Get
            ' AllowDBNull True gives "NULL"; anything else gives "NOT NULL".
            If myField("AllowDBNull") = True Then
                Return "NULL"
            End If
            Return "NOT NULL"
        End Get
    End Property

    Public ReadOnly Property ColumnName() As String
        Get
            Return CType(myField("ColumnName"), String)

        End Get
    End Property
    Public ReadOnly Property FieldName() As String
        Get
            ' Brackets let names with spaces or reserved words be used in the generated DDL.
            Return "[" & myField("ColumnName") & "]"
        End Get
    End Property
    ''' <summary>
    ''' A type with no suffix still gets both spaces, for example "[Id] [int]  NOT NULL".
    ''' </summary>
    Public ReadOnly Property FieldString() As String
        Get
            ' Example output: [Name] [varchar] (50) NULL.
            Return Me.FieldName + " [" + DataTypeName + "] " & Size & " " & Nulstr

        End Get
    End Property

End Class
End Namespace
