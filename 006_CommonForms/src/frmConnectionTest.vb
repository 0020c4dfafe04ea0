' A debugging window for POP3 connections: the user picks a setting from a bar dropdown, opens or
' closes it through Pop3ConHandler.Inst, then lists, reads, deletes, maps or test-processes
' messages shown in a grid. Load hands MessageServiceDebugger.This to the handler and makes this
' form its delegate, so text sent to ShowMessage appears in ListBox1. Each action reads the
' dropdown value again as Settings, and setenableds recomputes which bar items are usable from the
' cached selection and its connection state. The grid is bound through POP3MessageBindingSource,
' whose DataSource the MsgLIst property swaps before each RefreshData.
Imports NMLogic.Emails.Pop3
Imports NMApp.Debugging

Public Class frmConnectionTest
    Inherits ADebug.DelFormWithShutdown

    ''' <summary>
    ''' Log text passed to this form is shown as a new ListBox1 line.
    ''' </summary>
    Protected Overrides Sub ShowMessage(ByVal msg As String)
        ListBox1.Items.Add(msg)
    End Sub

    ''' <summary>
    ''' Exit goes through the base shutdown path, which is how ShutdownFuncs gets to close
    ''' connections before the form goes away.
    ''' </summary>
    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        ShutDownandCloseForm()
    End Sub

    ''' <summary>
    ''' An empty dropdown holds DBNull rather than Nothing, and casting DBNull to Settings would
    ''' throw, so the check comes first.
    ''' </summary>
    Private Sub barOpenCon_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barOpenCon.ItemClick
        If Not barChooseCon.EditValue Is DBNull.Value Then
            Dim sett As NMLogic.Emails.Pop3.Settings = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)
            Pop3ConHandler.Inst.Connect(sett)
        End If
        setenableds()
    End Sub
    ''' <summary>
    ''' Cached copy of the dropdown selection, read only by setenableds and written only by
    ''' setConnection; the other handlers read the dropdown directly.
    ''' </summary>
    Private _sett As NMLogic.Emails.Pop3.Settings
    ''' <summary>
    ''' Maps DBNull to Nothing, so setenableds has a single empty case to test.
    ''' </summary>
    Private Sub setConnection()
        If Not barChooseCon.EditValue Is DBNull.Value Then
            _sett = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)

        Else
            _sett = Nothing
        End If
    End Sub
    Private Sub barChooseCon_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles barChooseCon.EditValueChanged
        ' Order matters: _sett must be updated before setenableds reads it.
        Me.setConnection()
        Me.setenableds()

    End Sub

    ''' <summary>
    ''' Three cases: with no selection, or a setting the handler does not contain, only Exit stays
    ''' enabled. A known setting splits the items by connection state: when open, Close, List,
    ''' Message and Header are on while Open, Exit and TestService are off, so the connection must
    ''' be closed before exiting from the bar. Delete, Map and TestMessage are not touched here.
    ''' </summary>
    Private Sub setenableds()
        If Not _sett Is Nothing Then
            If Pop3ConHandler.Inst.Contains(_sett) Then
                Dim isOpen As Boolean = Pop3ConHandler.Inst.Isconected(_sett)
                barOpenCon.Enabled = Not isOpen
                BarCloseCon.Enabled = isOpen
                barExit.Enabled = Not isOpen
                barGetList.Enabled = isOpen
                barGetList.Enabled = isOpen
                barGetMessage.Enabled = isOpen
                barheader.Enabled = isOpen
                barTestService.Enabled = Not isOpen
            Else
                barOpenCon.Enabled = False
                BarCloseCon.Enabled = False
                barExit.Enabled = True
                barGetList.Enabled = False
                barGetMessage.Enabled = False
                barheader.Enabled = False
                barTestService.Enabled = False
            End If
        Else
            barOpenCon.Enabled = False
            BarCloseCon.Enabled = False
            barExit.Enabled = True
            barGetList.Enabled = False
            barGetMessage.Enabled = False
            barheader.Enabled = False
            barTestService.Enabled = False
        End If

    End Sub

    Private Sub frmConnectionTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An empty list is bound first so that MsgLIst and the grid always have a typed source,
        ' even before any list is fetched.
        POP3MessageBindingSource.DataSource = New List(Of TComm.POP3Message)
        Pop3ConHandler.Inst.Init(MessageServiceDebugger.This)
        MessageServiceDebugger.This.DelegateForm = Me
        Dim lis As List(Of NMLogic.Emails.Pop3.Settings) = Pop3ConHandler.Inst.SettingsList
        SettingsBindingSource.DataSource = lis
        ' The dropdown is sized to show every setting at once; with zero settings nothing is
        ' selected and setenableds leaves only Exit enabled.
        RechooseConnections.DropDownRows = lis.Count
        If lis.Count > 0 Then
            barChooseCon.EditValue = lis(0)
        End If
        setenableds()
        MyBase.AllowLog = True
        ' Hiding the control box leaves the Exit bar item as the way out, so shutdown always runs.
        Me.ControlBox = False

    End Sub

    Private Sub BarCloseCon_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCloseCon.ItemClick
        If Not barChooseCon.EditValue Is DBNull.Value Then
            Dim sett As NMLogic.Emails.Pop3.Settings = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)
            ' Mirrors barOpenCon, so the button states flip back after closing.
            Pop3ConHandler.Inst.Close(sett)
        End If
        setenableds()
    End Sub

    Private Sub barGetList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barGetList.ItemClick
        If Not barChooseCon.EditValue Is DBNull.Value Then
            Dim sett As NMLogic.Emails.Pop3.Settings = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)
            ' The handler's list replaces the grid source as a whole; RefreshData makes the grid
            ' show it.
            Me.MsgLIst = Pop3ConHandler.Inst.GetList(sett)
            GridView1.RefreshData()
        End If
    End Sub
    ''' <summary>
    ''' The getter casts DataSource back to the typed list, which relies on only List(Of
    ''' POP3Message) values ever being assigned, as Load and the setter do.
    ''' </summary>
    Private Property MsgLIst() As List(Of TComm.POP3Message)
        Get
            Return CType(POP3MessageBindingSource.DataSource, List(Of TComm.POP3Message))
        End Get
        Set(ByVal value As List(Of TComm.POP3Message))
            POP3MessageBindingSource.DataSource = value
        End Set
    End Property

    Private Sub barheader_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barheader.ItemClick
        If Not barChooseCon.EditValue Is DBNull.Value Then
            Dim sett As NMLogic.Emails.Pop3.Settings = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)
            ' Fetches the header of the first listed message, not the focused row; an empty list
            ' does nothing.
            If MsgLIst.Count > 0 Then
                ListBox1.Items.Add(Pop3ConHandler.Inst.GetHeader(sett, MsgLIst(0)).ToString)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same DBNull-to-Nothing mapping as setConnection, but the result is returned instead of
    ''' stored.
    ''' </summary>
    Private Function GetSettings() As NMLogic.Emails.Pop3.Settings
        Dim sett As NMLogic.Emails.Pop3.Settings
        If Not barChooseCon.EditValue Is DBNull.Value Then
            sett = CType(barChooseCon.EditValue, NMLogic.Emails.Pop3.Settings)
        Else
            sett = Nothing
        End If
        Return sett
    End Function
    Private Sub barGetMessage_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barGetMessage.ItemClick
        Dim sett As NMLogic.Emails.Pop3.Settings = GetSettings()
        If Not sett Is Nothing Then
            Dim Msg As TComm.POP3Message = Me.getMessage
            If Not Msg Is Nothing Then
                ' The retrieved object is not added to the list; newMsg.CopyFromMe(Msg) is the
                ' only link to the grid row, after which the grid is refreshed and settext reloads
                ' the focused row's text.
                Dim newMsg As TComm.POP3Message = Pop3ConHandler.Inst.Retrieve(sett, Msg)
                If Not newMsg Is Nothing Then
                    newMsg.CopyFromMe(Msg)
                End If
                GridView1.RefreshData()
                settext()
            End If
        End If

    End Sub

    Private Sub barDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        Dim sett As NMLogic.Emails.Pop3.Settings = GetSettings()
        If Not sett Is Nothing Then
            Dim Msg As TComm.POP3Message = Me.getMessage
            If Not Msg Is Nothing Then
                ' After deleting, the whole list is fetched again instead of removing the row
                ' locally, so the grid shows what the handler reports.
                Pop3ConHandler.Inst.Delete(sett, Msg)
                Me.MsgLIst = Pop3ConHandler.Inst.GetList(sett)
                GridView1.RefreshData()
            End If
        End If
    End Sub
    Private Function getMessage() As TComm.POP3Message
        ' Callers check the result for Nothing before using it as a message.
        Return CType(GridView1.GetRow(GridView1.FocusedRowHandle), TComm.POP3Message)
    End Function

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Me.settext()
    End Sub
    Private Sub settext()
        Dim Msg As TComm.POP3Message = Me.getMessage
        ' When no message row is focused the text box keeps its previous text.
        If Not Msg Is Nothing Then
            tbMessage.Text = Msg.Message
        End If
    End Sub

    Private Sub barMapMessage_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barMapMessage.ItemClick
        Dim sett As NMLogic.Emails.Pop3.Settings = GetSettings()
        If Not sett Is Nothing Then
            Dim Msg As TComm.POP3Message = Me.getMessage
            If Not Msg Is Nothing Then
                ' The mapping dialog opens modally at this form's size and is disposed once it
                ' closes.
                Dim f As Form = New frmPopserverMapping(sett, Msg)
                f.Size = Me.Size
                f.StartPosition = FormStartPosition.CenterParent
                f.ShowDialog(Me)
                f.Dispose()
            End If

        End If
    End Sub

    Private Sub barTestMessage_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestMessage.ItemClick
        Dim sett As NMLogic.Emails.Pop3.Settings = GetSettings()
        ' The selected setting's NMConnection is handed to a modal one-off message dialog.
        Dim f As New frmOneOffMessage(sett.NMConnection)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub barTestService_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTestService.ItemClick
        Dim sett As NMLogic.Emails.Pop3.Settings = GetSettings()
        If Not sett Is Nothing Then
            Dim Messages As New List(Of String)
            ' A local list shadows the property, hence Me.MsgLIst below; the Messages strings the
            ' worker fills are not shown here.
            Dim MsgLIst As New List(Of TComm.POP3Message)
            Pop3ConHandler.Inst.TestWorkerFunction(sett, Messages, MsgLIst)
            Me.MsgLIst = MsgLIst
            GridView1.RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Every connection the handler holds is closed on shutdown.
    ''' </summary>
    Protected Overrides Sub ShutdownFuncs(ByVal ar As System.IAsyncResult)
        ' Close is called for every listed setting, not only those Isconected reports as open.
        For Each sett As NMLogic.Emails.Pop3.Settings In Pop3ConHandler.Inst.SettingsList
            Pop3ConHandler.Inst.Close(sett)
        Next
    End Sub
End Class
