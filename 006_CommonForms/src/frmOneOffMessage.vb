' A form that reads a text file of raw messages line by line and decodes each line with a
' DecoderBase. It fills two grids: one with decoded messages that have a notify event, and one
' with every line reduced to a character range. The path of the file is stored through a
' FileNameXmlser and read back when the form loads. Double-clicking a row in either grid passes
' its text and the address in the bar to TestMessageBuilder to create an email. The form registers
' itself as the debugger's DelegateForm, and ShowMessage appends any text routed to it into
' ListBox1.
Imports DAL.OBJ
Imports NMLogic.Emails.Pop3
Imports CR.KV
Imports MsgDecoding
Imports System.IO
Imports NMControls
Imports NMApp
Imports DevExpress.XtraBars

Public Class frmOneOffMessage
    Inherits ADebug.DelegateForm
    Private _sfile As String
    Private _nmcon As NMConnection
    Private _decoder As Decoding.DecoderBase
    ''' <summary>
    ''' Stores the last chosen message file path. It is read on load and when browsing, and written
    ''' only when a file is picked.
    ''' </summary>
    Private _fp As New CR.Serialisation.FileNameXmlser
    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)

        InitializeComponent()
        _nmcon = nmcon

    End Sub
    Public Sub ShutdownFunctions()

    End Sub

    Protected Overrides Sub ShowMessage(ByVal msg As String)
        ListBox1.Items.Add(msg)

    End Sub

    Private Sub frmOneoffMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.barFileName.Caption = _fp.Deserialise()
        _sfile = Me.barFileName.Caption
        ' The layout file is the one barsave writes to the working directory.
        If (IO.File.Exists("layout.xml")) Then
            GridView1.RestoreLayoutFromXml("layout.xml")
        End If
        Dim coll As New List(Of CurrentMessage)
        Dim stringwrapper As New List(Of KeyValueStrings)
        If _sfile <> "" Then
            Dim fp As New StreamReader(_sfile)
            Try

            _decoder = New Decoding.DecoderBase(False)
            _decoder.Init(NMApp.Debugging.MessageServiceDebugger.This)
            _decoder.Refresh()
            ' Scripting stays off while the lines are decoded. It is switched back on only after
            ' the Try block completes normally.
            _decoder.AllowScripting = False
            NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me
            ' With no connection no lines are read, so both grids bind to empty lists.
            If _nmcon IsNot Nothing Then
                While Not fp.EndOfStream
                    Dim msg As String = fp.ReadLine()
                    ' Only decoded messages with a notify event are kept. The raw line goes into
                    ' TAG so that a double-click sends the original, unfiltered text.
                    Dim cc As CurrentMessage = _decoder.Decode(msg, -1, Nothing)
                    If cc IsNot Nothing Then
                        If cc.HasNotifyEvent = True Then
                            cc.TAG = msg
                            coll.Add(cc)
                        End If
                    End If
                    ' Every line reaches the raw grid, including ones that did not decode, after
                    ' GetCharsinRange is applied with bounds 32 and 122.
                    msg = TestMessageBuilder.GetCharsinRange(msg, 32, 122)
                    stringwrapper.Add(New KeyValueStrings(msg))
                End While

                ' Setting fp to Nothing stops the Finally block from closing the reader a second
                ' time.
                If fp IsNot Nothing Then
                    fp.Close()
                    fp = Nothing
                End If
            End If
            Finally
                If fp IsNot Nothing Then fp.Close()
            End Try
            _decoder.AllowScripting = True
        End If
        StringWrapperBindingSource.DataSource = stringwrapper
        Me.barEmailAddress.EditValue = TestMessageBuilder.Inst.GetDestination()
        CurrentMessageBindingSource.DataSource = coll
        Me.GridView1.RefreshData()
        AllowLog = True
    End Sub

    Private Sub btsend_Click(sender As Object, e As EventArgs)
        sendMessage()

    End Sub
    Private Sub sendMessage()

        ' This reads the focused row of the raw-string grid, so the filtered text is sent, not the
        ' TAG used by the other grid.
        Dim message As KeyValueStrings = GridView2.GetRow(GridView2.FocusedRowHandle)
        If message IsNot Nothing Then
            Dim s_ As String = message.Value
            If s_ IsNot Nothing Then
                TestMessageBuilder.Inst.CreateEmailMessage(s_, Me.barEmailAddress.EditValue)
            End If
        End If

    End Sub

    Private Sub StringWrapperGridControl_DoubleClick(sender As Object, e As EventArgs) Handles StringWrapperGridControl.DoubleClick
        sendMessage()

    End Sub
    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick
        Dim cm As CurrentMessage = GridView1.GetRow(GridView1.FocusedRowHandle)
        If cm IsNot Nothing Then
            TestMessageBuilder.Inst.CreateEmailMessage(cm.TAG, Me.barEmailAddress.EditValue)
        End If
    End Sub

    Private Sub barsave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barsave.ItemClick
        Me.GridView1.SaveLayoutToXml("layout.xml")

    End Sub

    ''' <summary>
    ''' Only the stored path and caption change here. The grids are filled again only when the
    ''' form's Load handler runs.
    ''' </summary>
    Private Sub barGetfile_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barGetfile.ItemClick
        Dim s As String = _fp.Deserialise()
        Dim dlg As New OpenFileDialog

        If s <> "" Then
            Dim file As New FileInfo(s)
            dlg.InitialDirectory = file.DirectoryName
        End If
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            _fp.Serialise(dlg.FileName)
            Me.barFileName.Caption = dlg.FileName
            _sfile = Me.barFileName.Caption
        End If

    End Sub

    Private Sub barFileName_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barFileName.ItemClick

    End Sub

    ''' <summary>
    ''' After TestMessageBuilder deletes its file, the destination address is read again into the
    ''' bar edit.
    ''' </summary>
    Private Sub barReset_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barReset.ItemClick
        TestMessageBuilder.Inst.Deletefile()
        Me.barEmailAddress.EditValue = TestMessageBuilder.Inst.GetDestination()


    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub
End Class
