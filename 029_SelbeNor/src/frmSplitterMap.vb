' A test form for message splitters: it feeds text, either typed, loaded from the first five lines
' of a file, or received live from a source connection, into the selected splitter and lists the
' resulting messages in a grid. Choosing a connection selects its parent splitter through
' BarSplitter's change event, which rebuilds _splitter, and then rebuilds _connection. Live data
' reaches the form through the IActionRunner members, where RunSub feeds the splitter as
' BarSplitFromText does. _allowinvoke is set true at the end of Load and false at closing, and
' AllowAction exposes it.
Imports AldaZa
Imports CR.Serialisation
Imports CalviLio
Imports DORMERIX.Utilities
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs

Public Class frmSplitterMap
    Implements GPI.Utilities.IActionRunner
    Dim _fns As New FileNameXmlser
    ''' <summary>
    ''' Rebuilt by setsplitter from BarSplitter's current value, so a changed selection takes effect
    ''' before each manual split.
    ''' </summary>
    Dim _splitter As Splitters.SplitterBase
    ''' <summary>
    ''' Wraps this form as an action runner and is attached to each new connection as its Sow in
    ''' setSourceConnection.
    ''' </summary>
    Dim _sow As Actionsider
    Dim _ser As New FileNameXmlser
    ''' <summary>
    ''' Replaced on every setSourceConnection call, and an open one is closed first; it stays
    ''' Nothing until a connection is chosen.
    ''' </summary>
    Dim _connection As IMessageSourceCon
    Dim _allowinvoke As Boolean
#Region "Load"
    Private Sub frmSplitterMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caption shows the path read from _fns, and FivelineRead later opens the path _fns
        ' returns.
        barfileName.Caption = _fns.Deserialise
        ' Both grids bind to List instances so that ShowMessage, clearLog and the clear button can
        ' cast DataSource back and change it in place.
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
        SpltStringBindingSource.DataSource = New List(Of SpltString)
        LoadSplitters()

        ' Only sources with a splitter to test (a POP3 source, ConnectionTargets.Pop3, has none).
        Dim lcon = NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.Source).Where(Function(c) c.Splitter_Parent IsNot Nothing).ToList

        ReLookUpBuilder.CreateFromlist(reconnection, lcon, NMConnection.Prop.DeviceName.ToString)
        ' Setting the value raises barConnection_EditValueChanged, which selects the splitter and
        ' builds the connection before the buttons are set.
        barConnection.EditValue = lcon(0)
        SetConButtons()
        MyBase.AllowLog = True
        _allowinvoke = True
        _sow = New Actionsider(Me)
    End Sub
#End Region
#Region "Exit Functionality"
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

#End Region
#Region "Import File"
    Private Sub barFindFile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barFindFile.ItemClick
        ' The last chosen path sets only the dialog's starting folder; when Deserialise returns an
        ' empty string, the dialog keeps its default.
        Dim startfile = _ser.Deserialise
        Dim fd = New OpenFileDialog
        If startfile <> "" Then
            Dim fi = New IO.FileInfo(startfile)
            fd.InitialDirectory = fi.DirectoryName
        End If

        If fd.ShowDialog = DialogResult.OK Then
            barfileName.Caption = fd.FileName
            _ser.Serialise(fd.FileName)
        End If
    End Sub
    Private Sub frmSplitterMap_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _allowinvoke = False
        MyBase.AllowLog = False
        ' An open connection is closed on exit; a closed or never-built one is left alone.
        If _connection IsNot Nothing AndAlso _connection.IsConnected Then
            _connection.Close()
        End If

    End Sub
#End Region
    Private Sub LoadSplitters()
        Dim lSplitters = Splitter.DB.Getall
        ReLookUpBuilder.CreateFromlist(reSplitter, lSplitters, Splitter.Prop.SplitterName.ToString)
        ' After the splitter editor runs, this resets the selection to the first splitter in the
        ' list.
        BarSplitter.EditValue = lSplitters(0)
    End Sub

    Private Sub barGetFive_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barGetFive.ItemClick
        FivelineRead()
    End Sub
#Region "Read File"
    ''' <summary>
    ''' Replaces the text box with up to five lines of the file, joined by CRLF; an empty file
    ''' leaves the text box unchanged.
    ''' </summary>
    Sub FivelineRead()
        Dim startfile = _fns.Deserialise
        Dim sr = New IO.StreamReader(startfile)
        Dim line As String
        Dim counter As Integer = 0
        While sr.EndOfStream = False
            line = sr.ReadLine
            If counter > 0 Then
                txtTestStrings.Text &= vbCrLf & line
            Else
                txtTestStrings.Text = line

            End If
            ' Exits after the line read while counter is 4 has been appended.
            If counter >= 4 Then Exit While
            counter += 1
        End While
        sr.Close()
    End Sub
#End Region

    Private Sub BarSplitter_EditValueChanged(sender As Object, e As EventArgs) Handles BarSplitter.EditValueChanged
        setsplitter()

    End Sub
    Private Sub setsplitter()
        _splitter = Splitters.SplitterBase.GetSplitter(CType(BarSplitter.EditValue, Splitter))

        NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me
    End Sub


    ''' <summary>
    ''' Splits on CRLF. For "ab" CRLF "cd", index 2 gives "ab", the Remove of 2+2 characters leaves
    ''' "cd", and that is added when no CRLF is left. Empty lines between breaks are kept, but a
    ''' final empty piece after a trailing CRLF is dropped.
    ''' </summary>
    Private Function Splitbyvbcr(str As String) As List(Of String)
        Dim splitterIndex As Integer
        Dim retlist = New List(Of String)

        ' splitterIndex starts at 0, so the loop body always runs at least once.
        Do While splitterIndex > -1
            splitterIndex = str.IndexOf(vbNewLine)
            If splitterIndex = -1 Then
                If str.Length > 0 Then
                    retlist.Add(str)
                End If
                Exit Do
            End If
            Dim s = str.Substring(0, splitterIndex)
            str = str.Remove(0, splitterIndex + 2)
            retlist.Add(s)

        Loop
        Return retlist
    End Function
    Private Sub BarSplitFromText_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSplitFromText.ItemClick
        Dim strpartial As String
        Dim retlist As New List(Of SpltString)
        ' The splitter is rebuilt before feeding, so the text goes into the one that is currently
        ' selected.
        setsplitter()
        Dim linestrings As List(Of String)
        ' When checked, the whole text box, newlines included, goes to the splitter as a single
        ' string.
        If BarIgnoreNew.Checked Then
            linestrings = New List(Of String)
            linestrings.Add(txtTestStrings.Text)

        Else
            linestrings = Splitbyvbcr(txtTestStrings.Text)
        End If

        ' Each input piece is listed first, followed by every message the splitter released, so
        ' the grid shows inputs and then outputs.
        For Each strpartial In linestrings
            retlist.Add(New SpltString(strpartial))
            _splitter.AddString(strpartial)
        Next
        For Each msg In _splitter.RemoveMessages
            retlist.Add(New SpltString(msg))
        Next

        SpltStringBindingSource.DataSource = retlist
        gvSplit.RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the raw text box contents as one SpltString without splitting.
    ''' </summary>
    Private Sub BarGetBytes_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarGetBytes.ItemClick
        Dim retlist As New List(Of SpltString)
        retlist.Add(New SpltString(txtTestStrings.Text))

        SpltStringBindingSource.DataSource = retlist
        gvSplit.RefreshData()
    End Sub

#Region "SourceConnection"
    Private Sub setSourceConnection()
        If CType(barConnection.EditValue, NMConnection) IsNot Nothing Then
            If _connection IsNot Nothing AndAlso _connection.IsConnected Then
                _connection.Close()
            End If
            ' A closed or new connection gets the shared debugger, raw receive logging and _sow,
            ' so received data and log lines come back to this form.
            _connection = ServiceFuncs.ServiceBase.MsgConnectionSourceHandler.GetnewConnection(CType(barConnection.EditValue, NMConnection), Nothing)
            _connection.Debugger = NMApp.Debugging.MessageServiceDebugger.This
            NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me
            _connection.LogReceiveDirect = True
            _connection.Sow = _sow
        End If
    End Sub
    ''' <summary>
    ''' Adds each log line to the debug grid with the text used as both key and value.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)
        Dim lst = CType(Me.StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings))
        lst.Add(New CR.KV.KeyValueStrings(msg, msg))
        gvDebug.RefreshData()
    End Sub
    Private Sub barConnection_EditValueChanged(sender As Object, e As EventArgs) Handles barConnection.EditValueChanged
        Dim nmcon = CType(barConnection.EditValue, NMConnection)
        ' The splitter is changed before the connection is rebuilt, and this fires
        ' BarSplitter_EditValueChanged, which replaces _splitter.
        BarSplitter.EditValue = nmcon.Splitter_Parent
        setSourceConnection()
        SetConButtons()
    End Sub

    Private Sub BarOpenCon_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarOpenCon.ItemClick
        ' Each Open builds a fresh connection object before opening it.
        setSourceConnection()
        _connection.Open()
        Dim nmcon = CType(barConnection.EditValue, NMConnection)
        BarSplitter.EditValue = nmcon.Splitter_Parent
        SetConButtons()
    End Sub

    Private Sub BarCloseCon_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCloseCon.ItemClick
        _connection.Close()
        SetConButtons()
    End Sub

    ''' <summary>
    ''' Open is enabled only while disconnected and Close only while connected; both are disabled
    ''' when no connection exists.
    ''' </summary>
    Private Sub SetConButtons()
        If _connection Is Nothing Then
            BarOpenCon.Enabled = False
            BarCloseCon.Enabled = False
            Exit Sub
        End If
        BarOpenCon.Enabled = Not _connection.IsConnected
        BarCloseCon.Enabled = _connection.IsConnected
    End Sub

#End Region

    Private Sub barEditSplit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEditSplit.ItemClick
        Dim f = New frmSplitters
        f.ShowDialog()
        f.Dispose()
        ' Reloads the list so that splitters edited in the dialog show up, which resets the
        ' selection as well.
        LoadSplitters()
    End Sub

    Public ReadOnly Property Myaction As Action(Of Object) Implements GPI.Utilities.IActionRunner.Myaction
        Get
            Return New Action(Of Object)(Sub(obj) RunSub(obj))
        End Get
    End Property
    ''' <summary>
    ''' Called with received data, which is cast to String. Unlike a manual split, the grid is
    ''' replaced with only the released messages, and _splitter is not rebuilt first, so partial
    ''' data carries over between calls.
    ''' </summary>
    Sub RunSub(obj As Object) Implements GPI.Utilities.IActionRunner.RunSub
        Dim str = CStr(obj)
        Dim retlist As New List(Of SpltString)
        _splitter.AddString(str)
        For Each msg In _splitter.RemoveMessages
            retlist.Add(New SpltString(msg))
        Next

        SpltStringBindingSource.DataSource = retlist
        gvSplit.RefreshData()
    End Sub


    Public Property AllowAction As Boolean Implements GPI.Utilities.IActionRunner.AllowAction
        Get
            Return _allowinvoke
        End Get
        Set(value As Boolean)
            _allowinvoke = value
        End Set
    End Property
    Private Sub clearLog()
        Dim lst = CType(Me.StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings))
        lst.Clear()
        gvDebug.RefreshData()
    End Sub
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarClear.ItemClick
        clearLog()

        ' The split grid's list is cleared in place, whichever list the last split assigned.
        Dim lst = CType(Me.SpltStringBindingSource.DataSource, List(Of SpltString))
        lst.Clear()
        gvSplit.RefreshData()

    End Sub

    Private Sub BarSplitter_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSplitter.ItemClick

    End Sub

    Private Sub BarIgnoreNew_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarIgnoreNew.CheckedChanged
        ' The caption toggles by exact text match, including the two spaces, so a changed caption
        ' string would stop it from switching back.
        If BarIgnoreNew.Caption = "Ignores  New Lines" Then
            BarIgnoreNew.Caption = "Includes New Line Characters"
        Else
            BarIgnoreNew.Caption = "Ignores  New Lines"
        End If
    End Sub

    Private Sub barConnection_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barConnection.ItemClick

    End Sub
End Class
