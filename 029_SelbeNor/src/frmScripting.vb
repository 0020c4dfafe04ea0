' Provides a form for editing, compiling and saving a mapping script held by the
' MappingScriptBuilder singleton. On load it initialises the builder, shows the function header
' and current code, and fills two drag-and-drop grids. One grid lists property names found on the
' message wrapper and the other lists general part names from a message decoder. Dropping either
' kind of item onto the code box appends text to the script, and Save stays disabled until a
' compile reports no errors.
Imports AldaZa
Imports CR.KV
Imports ScriptBuilding

Public Class frmScripting
    Inherits ADebug.DelegateForm


    Private SWrappergrid As GridDragDrop(Of KeyValueStrings)
    Private GeneralPartgrid As GridDragDrop(Of GeneralPart)
    Protected _MessageDecoder As MsgDecoding.Decoding.DecoderBase

    Private Sub frmScripting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'so we see logging messages in this form
        NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me

        '' make sure to init before getting the code!
        MappingScriptBuilder.Inst.Init()
        lblFunctionStart.Text = MappingScriptBuilder.Inst.FunctionName & MappingScriptBuilder.Inst.FunctionSecondPart
        lbFuncsub.Text = MappingScriptBuilder.Inst.FunctionSub
        tbCode.Text = MappingScriptBuilder.Inst.Code

        ' Save starts disabled, and only a compile with an empty error string enables it.
        barSave.Enabled = False


        LoadstringWrappers()
        LoadDecoder()

        SWrappergrid = New GridDragDrop(Of KeyValueStrings)(Me.GridView1)
        GeneralPartgrid = New GridDragDrop(Of GeneralPart)(Me.GridView2)

        MyBase.AllowLog = True
    End Sub




    Private Sub LoadstringWrappers()
        Dim ty = CodeEx.STypes.Discover.GetWrapper(Of NMApp.MessageParts.MessageBase)

        Dim sw As KeyValueStrings
        Dim sws As New List(Of KeyValueStrings)
        ' Each property descriptor of the discovered wrapper becomes one grid row, keyed by the
        ' property's name.
        For Each pd As System.ComponentModel.PropertyDescriptor In ty.PDC
            sw = New KeyValueStrings(pd.Name)
            sws.Add(sw)
        Next

        Me.StringWrapperBindingSource.DataSource = sws
    End Sub

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        MyBase.AllowLog = False
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        MappingScriptBuilder.Inst.SaveCode(Me.tbCode.Text)
        MsgBox("Code Saved")

    End Sub


    Protected Overrides Sub ShowMessage(msg As String)

        ' Log messages routed to this delegate form land in the same list box that shows compile
        ' results.
        ListBox1.Items.Add(msg)

    End Sub


    Private Sub BarCompile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCompile.ItemClick

        Dim Errors As String = ""

        ' CompileCode fills Errors by reference, and an empty string counts as success; the error
        ' text itself is not added to the list here.
        MappingScriptBuilder.Inst.CompileCode(Me.tbCode.Text, Errors)


        If Errors = "" Then
            ListBox1.Items.Add("compile Ok")
            barSave.Enabled = True
        Else
            barSave.Enabled = False
        End If

    End Sub

    Private Sub tbCode_DragDrop(sender As Object, e As DragEventArgs) Handles tbCode.DragDrop
        ' A dropped KeyValueStrings item is tried first, and a GeneralPart only if that is absent;
        ' any other data is ignored.
        Dim wrapper = CType(e.Data.GetData(GetType(KeyValueStrings)), KeyValueStrings)

        If wrapper Is Nothing Then

            Dim genP = CType(e.Data.GetData(GetType(GeneralPart)), GeneralPart)

            If genP IsNot Nothing Then
                tbCode.Text += genP.ScriptText
            End If

        Else
            ' For example, dropping a wrapper whose Value is "Id" appends "mb.Id" to the end of
            ' the code.
            tbCode.Text &= $"mb.{wrapper.Value}"
        End If


    End Sub

    Private Sub tbCode_DragEnter(sender As Object, e As DragEventArgs) Handles tbCode.DragEnter

        ' Every drag is accepted here; DragDrop decides whether the data is usable.
        e.Effect = DragDropEffects.Move

    End Sub

    Private Sub tbCode_TextChanged(sender As Object, e As EventArgs) Handles tbCode.TextChanged
        ' Any edit, including a drop that changes Text, disables Save until the next clean
        ' compile.
        barSave.Enabled = False
    End Sub

    Private Sub LoadDecoder()
        ' The decoder is created and refreshed only on the first call, and later calls reuse it.
        If (_MessageDecoder Is Nothing) Then
            _MessageDecoder = New MsgDecoding.Decoding.DecoderBase(False)
            _MessageDecoder.Refresh()
        End If

        Dim allGeneralParts = _MessageDecoder.GetAllGeneralPartNames()
        Dim gpList As New List(Of GeneralPart)

        For Each s In allGeneralParts
            gpList.Add(New GeneralPart(s))
        Next

        GeneralPartBindingSource.DataSource = gpList

    End Sub


End Class
