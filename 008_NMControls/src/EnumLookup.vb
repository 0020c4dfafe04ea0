' A DevExpress lookup editor that binds to a key/value list built for a type argument and shows
' only the values in a plain single-column dropdown.
Imports CR

<System.ComponentModel.Designer(GetType(System.Windows.Forms.Design.ControlDesigner), GetType(System.ComponentModel.Design.IDesigner))>
<System.ComponentModel.DesignTimeVisible(True)>
<System.ComponentModel.DefaultProperty("Text")>
<System.ComponentModel.DefaultEvent("Click")>
Public Class EnumLookup
    Inherits DevExpress.XtraEditors.LookUpEdit

    Public Sub SetDatSource(Of t)()

        Dim lst = CR.KV.GetEnumListofKVP(Of t)()
        Me.Properties.DataSource = lst
        Me.Properties.DisplayMember = "Value"
        ' The editor stores the Key of the chosen item while displaying its Value.
        Me.Properties.ValueMember = "Key"
        ' Clearing first stops repeated calls from adding duplicate columns.
        Me.Properties.Columns.Clear()
        Me.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {
            New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value")})
        Me.Properties.ShowFooter = False
        Me.Properties.ShowHeader = False
        ' The dropdown gets one row per item, so every entry shows without scrolling.
        Me.Properties.DropDownRows = lst.Count
    End Sub

End Class
