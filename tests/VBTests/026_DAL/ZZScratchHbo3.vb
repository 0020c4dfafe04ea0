Imports Xunit
Namespace DALTests
    <Collection("DAL database")>
    Public Class ZZScratchHbo3
        Shared seen As New HashSet(Of Object)(New RefEq)
        Class RefEq
            Implements IEqualityComparer(Of Object)
            Public Function Equals1(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return Object.ReferenceEquals(x, y)
            End Function
            Public Function GetHashCode1(o As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o)
            End Function
        End Class
        Shared Function Walk(o As Object, p As String) As String
            If o Is Nothing OrElse TypeOf o Is String OrElse o.GetType.IsPrimitive OrElse o.GetType.IsEnum OrElse Not seen.Add(o) Then Return ""
            If Not o.GetType.IsSerializable Then Return p & " (" & o.GetType.FullName & ")"
            If TypeOf o Is Array Then
                Dim i = 0
                For Each x In CType(o, Array)
                    Dim r = Walk(x, p & "[" & i & "]")
                    If r <> "" Then Return r
                    i += 1
                Next
                Return ""
            End If
            Dim t = o.GetType
            While t IsNot Nothing
                For Each f In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                    If f.IsNotSerialized Then Continue For
                    Dim r = Walk(f.GetValue(o), p & "." & t.Name & ":" & f.Name)
                    If r <> "" Then Return r
                Next
                t = t.BaseType
            End While
            Return ""
        End Function
        <Fact>
        Public Sub Scratch()
            Dim ne = New DAL.OBJ.NotifyEvent With {.PrimaryKey = 7, .NotName = "Jackpot"}
            Dim c = ne.Clone
            Assert.Equal("", Walk(c, "clone"))
            Dim si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
            Assert.Equal("", Walk(New List(Of DAL.OBJ.NotifyEvent) From {c}, "list"))
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter(Nothing, New Runtime.Serialization.StreamingContext(Runtime.Serialization.StreamingContextStates.File))
            Try
                bf.Serialize(New IO.MemoryStream, New List(Of DAL.OBJ.NotifyEvent) From {c})
            Catch ex As Exception
                Dim msg = ""
                Dim t = c.GetType
                While t IsNot Nothing
                    For Each f In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                        If f.IsNotSerialized Then Continue For
                        Dim v = f.GetValue(c)
                        If v Is Nothing Then Continue For
                        Try
                            bf.Serialize(New IO.MemoryStream, v)
                        Catch ex2 As Exception
                            msg &= t.Name & ":" & f.Name & " " & v.GetType.FullName & " | "
                        End Try
                    Next
                    t = t.BaseType
                End While
                Assert.True(False, msg)
            End Try
        End Sub
    End Class
End Namespace
