' Carries a bindable list together with the property names an editor should display and store. The
' IList constructor takes DisplayMember from the first item, or from a new instance of the list's
' generic item type when the list is empty, provided that object implements IDisplayFieldObject;
' otherwise both names stay Nothing. The other constructors take the names directly.
Namespace Redesign
    Public Class ListData
        Public DisplayMember As String
        Public ValueMember As String

        Public Lst As IList
        Public Sub New()

        End Sub
        Private Sub InitfromOBJ(obj As Object)
            Dim idis As GPI.IDisplayFieldObject = TryCast(obj, GPI.IDisplayFieldObject)
            If idis IsNot Nothing Then
                DisplayMember = idis.DisplayField
                ' An empty ValueMember makes SetLookupBindingSource keep the editor's own value
                ' member and makes UpdateCheckCombo use PrimaryKey.
                ValueMember = ""
            End If

        End Sub
        Public Sub New(lst As IList)
            Me.Lst = lst

            If lst.Count > 0 Then
                InitfromOBJ(lst(0))
            Else
                Dim stypes As Type() = lst.GetType.GetGenericArguments

                If stypes.Count > 0 Then
                    Dim stype = stypes(0)
                    ' Item types that cannot be created with a parameterless constructor are
                    ' ignored, so the names stay unset.
                    Try
                        Dim obj = Activator.CreateInstance(stype)
                        InitfromOBJ(obj)
                    Catch ex As Exception

                    End Try
                End If
            End If

        End Sub
        Public Sub New(lst As IList, displayMember As String)
            Me.DisplayMember = displayMember
            Me.Lst = lst
        End Sub
        Public Sub New(displayMember As String, valueMember As String, lst As IList)
            Me.DisplayMember = displayMember
            Me.ValueMember = valueMember
            Me.Lst = lst
        End Sub
    End Class
End Namespace
