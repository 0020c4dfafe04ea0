' Fills DevExpress RadioGroup items from enum key/value lists built by CR.KV, with one item per
' pair. The bound-property methods find the enum type through a TDWrapper, while BuildFromEnum
' takes it from its type argument.
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports CodeEx.STypes
Imports CodeEx.Extensions
Public Class RadioGroupBuilder
    Sub New()
    End Sub
    Public Sub BuildBoundGroupBox(Of t)(ByVal rg As DevExpress.XtraEditors.RadioGroup, Optional ByVal ph As TDWrapper = Nothing)

        ' Type discovery runs only when the caller passes no wrapper.
        If ph Is Nothing Then
            ph = Discover.GetWrapper(Of t)()
        End If
        Dim sPropertyName = EditorBuilder.GetEditPropertyName(rg)
        ' With no bound property name nothing is added; items are appended without clearing, so a
        ' second call duplicates them.
        If sPropertyName <> "" Then
            Dim ld = GetListData(ph.GetPD(sPropertyName).PropertyType)
            Dim lst As System.Collections.IList = CR.KV.GetaEnumListofKVPFromType(ph.GetPD(sPropertyName).PropertyType, Nothing)
            For Each kv As CR.KV.IKeyvalue In lst
                rg.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(kv.KeyObj, kv.Value))
            Next
        End If
    End Sub
    Public Shared Sub BuildFromEnum(Of t)(ByVal rg As DevExpress.XtraEditors.RadioGroup)


        Dim lst = CR.KV.GetEnumListofKVP(Of t)
        BuildItems(Of t)(lst, rg)
    End Sub
    Public Shared Sub BuildFromEnumList(ByVal ph As TDWrapper, ByVal boundfield As String, ByVal lst As System.Collections.IList, ByVal rg As DevExpress.XtraEditors.RadioGroup)

        ' lst is passed on to CR.KV together with the bound property's type, and items are
        ' appended to any already present.
        Dim lst1 = CR.KV.GetaEnumListofKVPFromType(ph.GetPD(boundfield).PropertyType, lst)
        For Each kv As CR.KV.IKeyvalue In lst1
            rg.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(kv.KeyObj, kv.Value))
        Next

    End Sub
    Private Shared Sub BuildItems(Of t)(ByVal lst As List(Of CR.KV.KeyValueEnum(Of t)), ByVal rg As DevExpress.XtraEditors.RadioGroup)
        ' Clearing first makes BuildFromEnum repeatable without duplicate items.
        rg.Properties.Items.Clear()
        For Each kv As CR.KV.KeyValueEnum(Of t) In lst
            rg.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(kv.Key, kv.Value))
        Next
    End Sub
    Protected Overridable Function GetListData(ByVal sPropertyType As Type) As EditorBuilder.ListData
        Return EditorBuilder.ListData.CreateFromEnum(sPropertyType, Nothing)
    End Function

End Class
