Imports System.Linq.Expressions
Namespace RunTimeCompilation
    Public Class ExpressionBuilder

        Public Shared Function Evaluate(ByVal code As String, ByVal value As String) As Object

            Dim para As ParameterExpression = System.Linq.Expressions.Expression.Parameter(GetType(String), "strvalue")

            ' Assigning this lambda to an Expression(Of ...) type makes the compiler build a tree
            ' of expression nodes that can be inspected, rather than a compiled delegate.
            Dim lambda As Expression(Of Func(Of String, Integer)) = Function(s) s.Length
        End Function
    End Class
End Namespace
