' Looks up properties by name through TypeDescriptor on a given type, for reading, writing and
' type checks, and builds TDWrapper objects over a type's property collection. Most lookups
' swallow failures, so an unknown name or a throwing accessor gives Nothing or no effect rather
' than an exception.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace STypes
    Public Class Discover

        ''' <summary>
        ''' The descriptor comes from type t, not from obj's runtime type, so a property declared
        ''' only on a subclass of t is not found and the result is Nothing.
        ''' </summary>
        Public Shared Function GetValue(Of t)(ByVal sprop As String, ByVal obj As Object) As Object
            Dim ores As Object
            Try
                Dim pdesc = System.ComponentModel.TypeDescriptor.GetProperties(GetType(t))(sprop)
                ores = pdesc.GetValue(obj)
            Catch ex As Exception
                ores = Nothing
            End Try

            Return ores
        End Function

        ''' <summary>
        ''' Any failure, such as an unknown name or a value the setter rejects, is silently ignored.
        ''' </summary>
        Public Shared Sub SetValue(Of t)(ByVal sprop As String, ByVal objPar As Object, objchild As Object)
            Try
                Dim pdesc = System.ComponentModel.TypeDescriptor.GetProperties(GetType(t))(sprop)
                pdesc.SetValue(objPar, objchild)
            Catch ex As Exception
            End Try

        End Sub


        ''' <summary>
        ''' An unknown name gives a Nothing descriptor, and this returns False.
        ''' </summary>
        Public Shared Function IsPropertyType(Of t, c)(ByVal sprop As String) As Boolean
            Dim pdesc = System.ComponentModel.TypeDescriptor.GetProperties(GetType(t))(sprop)
            If pdesc Is Nothing Then Return False

            ' Requires exact type equality, so a derived type or a nullable version of c does not
            ' match.
            If pdesc.PropertyType Is GetType(c) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' An unknown name gives a Nothing descriptor, whose failed access is caught and turned
        ''' into a Nothing result.
        ''' </summary>
        Public Shared Function GetPropertyType(Of t)(ByVal sprop As String) As Type
            Dim proptype As Type
            Try
                Dim pdesc = System.ComponentModel.TypeDescriptor.GetProperties(GetType(t))(sprop)

                proptype = pdesc.PropertyType
            Catch ex As Exception
                proptype = Nothing

            End Try
            Return proptype
        End Function


        Public Shared Function GetProperties(Of t)() As PropertyDescriptorCollection
            Dim stype = GetType(t)
            Return System.ComponentModel.TypeDescriptor.GetProperties(stype)
        End Function

        Public Shared Function GetWrapper(Of t)() As TDWrapper
            Dim stype = GetType(t)
            Return New TDWrapper(System.ComponentModel.TypeDescriptor.GetProperties(stype))
        End Function

        ''' <summary>
        ''' Builds a new wrapper on every call; nothing is cached between calls.
        ''' </summary>
        Public Shared Function GetWrapper(ByVal stype As Type) As TDWrapper
            Return New TDWrapper(System.ComponentModel.TypeDescriptor.GetProperties(stype))

        End Function

        ''' <summary>
        ''' The numeric defaults are a boxed zero of the requested type. Unlisted types,
        ''' including Long and Date, give Nothing.
        ''' </summary>
        Public Shared Function GetDefaultValue(ByVal stype As Type) As Object
            If stype Is GetType(Integer) Then
                Return 0
            ElseIf stype Is GetType(Int16) Then
                Return CShort(0)
            ElseIf stype Is GetType(String) Then
                Return ""
            ElseIf stype Is GetType(Boolean) Then
                Return False
            ElseIf stype Is GetType(Double) Then
                Return 0.0R
            ElseIf stype Is GetType(Single) Then
                Return 0.0F
            ElseIf stype Is GetType(Byte) Then
                Return CByte(0)
            Else
                Return Nothing
            End If
        End Function
    End Class
End Namespace
