' Displays mapping results: AddLogMsg records each string in a private list and shows it in the
' grid, and setcm binds the message object for display.
Imports DAL.OBJ

Public Class frmMappingResult
    Private _LogMessagelist As New List(Of String)

    Public Sub New()
        InitializeComponent()
        ' AddLogMsg casts this data source back to this list type, so it must stay this type.
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
    End Sub

    Public Sub AddLogMsg(str As String)
        _LogMessagelist.Add(str)
        ' Adds to the underlying list, not through the BindingSource.
        DirectCast(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Add(New CR.KV.KeyValueStrings(str))
    End Sub
    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Public Sub setcm(cm As CurrentMessage)
        CurrentMessageBindingSource.DataSource = cm
    End Sub

    Private Sub frmMappingResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalviLio.CustomMapper2.Inst.SetCustomColumns(GridView1, True, True)
    End Sub
End Class
