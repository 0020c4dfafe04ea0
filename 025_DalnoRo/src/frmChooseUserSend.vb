''' <summary>
''' Lets an operator pick a user from a grid and then type a message that is saved against that
''' user's NMUser_Parent. The form switches between two modes held in _DisplayMode: setVisibles
''' swaps the grid and the memo, and SetbarAction sets the action button caption from the focused
''' row. On load and on every timer tick the list is reloaded, passed to the device helper and
''' rebound, and ChooseUser puts focus back on _oldUa. RunAction runs from the bar button or a grid
''' double-click; it moves from choosing to sending, and after a save it returns to choosing.
''' </summary>
Public Class frmChooseUserSend
    Private Enum DisplayMode
        ChooseUser = 1
        SendMessage = 2
    End Enum
    Private _DisplayMode As DisplayMode = DisplayMode.ChooseUser
    ''' <summary>
    ''' Counts timer ticks; on the 16th tick (about 48 seconds at 3000 ms) the device helper is
    ''' refreshed and the count starts again.
    ''' </summary>
    Private ncounter As Int32

    Public Sub New(ByVal ua As DAL.OBJ.UserAvailable)

        ' This call is required by the designer.
        InitializeComponent()
        ' A user passed in here is looked up on load, and if it is found the form opens straight
        ' in SendMessage mode.
        Me._oldUa = ua
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Sub New()
        InitializeComponent()
    End Sub

    Private _oldUa As DAL.OBJ.UserAvailable
    ''' <summary>
    ''' Returns True after focusing the first row whose PrimaryKey matches _oldUa; with no _oldUa or
    ''' no match it falls through and returns False by default. The loop index is used directly as
    ''' the row handle, and ForceInitialize builds the grid's rows before GetRow is called.
    ''' </summary>
    Private Function ChooseUser() As Boolean
        'must find the user it was brought in from
        GridControl1.ForceInitialize()
        Dim uas As List(Of DAL.OBJ.UserAvailable) = UserAvailableBindingSource.DataSource
        If Not _oldUa Is Nothing Then
            For i As Int32 = 0 To uas.Count - 1
                Dim c As DAL.OBJ.UserAvailable = GridView1.GetRow(i)
                If Not c Is Nothing Then
                    If c.PrimaryKey = _oldUa.PrimaryKey Then
                        GridView1.FocusedRowHandle = i
                        Return True
                    End If
                End If
            Next
        End If

    End Function

    Private Sub frmChooseUserSend_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim list As List(Of DAL.OBJ.UserAvailable) = DAL.OBJ.UserAvailable.DB.GetUservAialablesforUserSend
        CalviLio.UserView.DeviceHelper.Inst.UpdateUserAvailables(list, False)

        UserAvailableBindingSource.DataSource = list
        ' Skips the choose step when the user given to the constructor is in the list.
        If Me.ChooseUser Then
            _DisplayMode = DisplayMode.SendMessage
        End If
        setVisibles()
        Timer1.Interval = 3000
        Timer1.Start()
        Me.ControlBox = False
    End Sub

    Private Sub barAction_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAction.ItemClick
        RunAction()
    End Sub
    Private Sub RunAction()
        Dim ua As DAL.OBJ.UserAvailable = GridView1.GetRow(GridView1.FocusedRowHandle)
        ' With no focused row, for example on an empty list, the click does nothing.
        If ua Is Nothing Then Exit Sub
        If _DisplayMode = DisplayMode.ChooseUser Then
            If Not ua Is Nothing Then

                _DisplayMode = DisplayMode.SendMessage
                setVisibles()

            End If
        Else
            ' The connection is checked only before a save, not before switching modes.
            If Not CalviLio.ConnectionCheck.IsConnectionOK() Then
                MsgBox("No Connection")
                Exit Sub
            End If


            Dim cm As New DAL.OBJ.CustomMessage
            cm.NMUser_Parent = ua.NMUser_Parent
            cm.MessageInfo = MemoEdit1.Text
            ' Text equal to the memo's NullText placeholder is rejected. Empty text fails the next
            ' check, so nothing happens and the form stays in SendMessage mode.
            If cm.MessageInfo = MemoEdit1.Properties.NullText Then
                MsgBox("Please enter a valid Message  ")
                Exit Sub
            End If
            If cm.MessageInfo <> "" Then
                cm.MessageCompleted = False
                DAL.OBJ.CustomMessage.DB.SaveObject(cm)


                ' Clears the memo so the next message starts empty.
                MemoEdit1.Text = Nothing
                MsgBox("Message sent", MsgBoxStyle.OkOnly, "SelbeNor")

                _DisplayMode = DisplayMode.ChooseUser
                setVisibles()
            End If
        End If
    End Sub
    Private Sub setVisibles()
        Select Case _DisplayMode
            Case DisplayMode.ChooseUser
                GridControl1.Visible = True
                MemoEdit1.Visible = False
                Me.barBack.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                barAction.LargeGlyph = My.Resources.ADMIN_USER
                ' SetbarAction then replaces this caption whenever a row is focused.
                barAction.Caption = "Choose User"

                GridView1.Focus()

            Case DisplayMode.SendMessage


                Me.barBack.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                GridControl1.Visible = False
                MemoEdit1.Visible = True
                ' The caption is left alone here; SetbarAction sets it, and it stays unchanged if
                ' no row is focused.
                barAction.LargeGlyph = My.Resources.Next_3
        End Select
        SetbarAction()
    End Sub
    Private Sub SetbarAction()
        Dim ua As DAL.OBJ.UserAvailable = GridView1.GetRow(GridView1.FocusedRowHandle)

        Select Case _DisplayMode
            Case DisplayMode.ChooseUser
                If Not ua Is Nothing Then
                    barAction.Caption = "Create Message for " & ua.AttandantName
                End If


            Case DisplayMode.SendMessage
                If Not ua Is Nothing Then
                    barAction.Caption = "Send Message to " & ua.AttandantName
                End If
        End Select
    End Sub

    Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barexit.ItemClick
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim list As List(Of DAL.OBJ.UserAvailable) = DAL.OBJ.UserAvailable.DB.GetUservAialablesforUserSend
        CalviLio.UserView.DeviceHelper.Inst.UpdateUserAvailables(list, False)

        ' The grid is rebound only while choosing, so the focused row, which RunAction reads as
        ' the recipient, does not change during typing.
        If _DisplayMode = DisplayMode.ChooseUser Then
            Dim focused As DAL.OBJ.UserAvailable = GridView1.GetRow(GridView1.FocusedRowHandle)
            ' Remembers the focused user so ChooseUser can refocus the same user by PrimaryKey
            ' after the rebind.
            If Not focused Is Nothing Then _oldUa = focused
            UserAvailableBindingSource.DataSource = list
            Me.GridView1.RefreshData()
            Me.ChooseUser()
        End If
        ncounter += 1
        If ncounter > 15 Then
            CalviLio.UserView.DeviceHelper.Inst.Refresh()
            ncounter = 0
        End If
    End Sub

    Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
        RunAction()
    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        SetbarAction()
    End Sub

    Private Sub barBack_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBack.ItemClick
        ' Goes back to the grid without clearing the memo, so text already typed is kept.
        _DisplayMode = DisplayMode.ChooseUser
        setVisibles()
    End Sub
End Class
