''' <summary>
''' Builds a dialog at load time that lists closing reasons as clickable rows, then saves the one
''' chosen. Load picks the definition list based on whether the message has a member id. It lays out
''' rows top to bottom by passing one running y-position through AddFirstLabel, which advances it,
''' and AddsecondLabel, which reuses the row's top. Clicking either label in a row, or entering text
''' for the Other row, passes the message, member definition, optional cancel record and user to the
''' client saver and closes the form. The Exit row closes with a Cancel result.
''' </summary>
Public Class frmDefinitions

    Private _lst As New List(Of DAL.OBJ.Definition)
    ''' <summary>
    ''' Loaded only when the message has a member id, otherwise it is passed to the saver as
    ''' Nothing.
    ''' </summary>
    Private _mdf As DAL.OBJ.MemberDefinition
    Private _cm As DAL.OBJ.CurrentMessage
    Private _cmc As DAL.OBJ.CMCancel
    Private _cancellingUser As DAL.OBJ.NMUser

    Public Sub New(ByVal cm As DAL.OBJ.CurrentMessage)
        InitializeComponent()
        _cm = cm
    End Sub
    ''' <summary>
    ''' Supplies the cancel record and cancelling user that each save forwards. With the
    ''' single-argument constructor both stay Nothing.
    ''' </summary>
    Public Sub New(ByVal cm As DAL.OBJ.CurrentMessage, ByVal cmc As DAL.OBJ.CMCancel, ByVal cancellingUser As DAL.OBJ.NMUser)
        Me.New(cm)
        _cmc = cmc
        _cancellingUser = cancellingUser

    End Sub
    ''' <summary>
    ''' Labelx and Label2 both paint a light gray line along their bottom pixel row after normal
    ''' painting, giving each row an underline.
    ''' </summary>
    Private Class Labelx
        Inherits System.Windows.Forms.Label
        Public Sub New()
            MyBase.New()
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawLine(Pens.LightGray, New Point(0, Me.Height - 1), New Point(Me.Width, Me.Height - 1))
        End Sub
    End Class
    Private Class Label2
        Inherits System.Windows.Forms.Label
        Public Sub New()
            MyBase.New()
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawLine(Pens.LightGray, New Point(0, Me.Height - 1), New Point(Me.Width, Me.Height - 1))
        End Sub
    End Class

    ''' <summary>
    ''' Configures and returns the designer's txtOtherReason rather than creating a new editor. With
    ''' height 34 the top is posy - 45 + 3. For example, posy 250 (the Other row spans 200 to 250)
    ''' places it at y 208.
    ''' </summary>
    Private Function Createtextbox(ByVal posy As Integer, ByVal wid As Integer) As DevExpress.XtraEditors.TextEdit
        txtOtherReason.Name = "txtOtherReason"
        txtOtherReason.Properties.Appearance.Font = New Font("Tahoma", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        txtOtherReason.Properties.Appearance.Options.UseFont = True
        txtOtherReason.Properties.Appearance.Options.UseTextOptions = True
        txtOtherReason.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        txtOtherReason.Properties.AutoHeight = False
        Me.txtOtherReason.Size = New System.Drawing.Size(wid, 34)
        txtOtherReason.Location = New Point(151, CInt(posy - 45 + (40 - txtOtherReason.Height) / 2))
        txtOtherReason.TabIndex = 12
        Return txtOtherReason

    End Function


    Private Sub frmDefinitions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Members get the full definition list plus their own member definition, and non-members
        ' get only non-member definitions.
        If _cm.Memberid = "" Then
            _lst = DAL.OBJ.Definition.DB.GetNonMemberDefinitions()
        Else
            _lst = DAL.OBJ.Definition.DB.Getall()
            _mdf = DAL.OBJ.MemberDefinition.DB.GetDefinition(_cm.Memberid)
        End If
        If _cm IsNot Nothing Then
            Me.Text = _cm.DebugName & " " & Me.Text
        End If
        ' Logging failures are swallowed so the dialog still builds.
        Try
            NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.info, "CloseCall", "Reason dialog opened", New String() {"Call", "Closed"}, String.Format("cm={0} memberid='{1}' definitionsOffered={2} memberDefinition={3}", If(_cm Is Nothing, CObj(0), _cm.PrimaryKey), If(_cm Is Nothing, "", _cm.Memberid), _lst.Count, _mdf IsNot Nothing), False)
        Catch

        End Try
        ' i is the running y-position in pixels, and y is the row counter used for tab order and
        ' image choice.
        Dim i As Integer = 0
        Dim sb As Label
        Dim y = 1
        Dim clwid As Integer = Me.ClientRectangle.Width
        For Each def In _lst
            sb = AddFirstLabel("", i, y, 50, True, def, Nothing)
            AddHandler sb.Click, AddressOf Me.sb_Click
            ' i - 40 is the top of the row just added, because AddFirstLabel advanced i by its 40
            ' pixel height. The expression is passed ByRef as a temporary, so i is not changed.
            sb = AddsecondLabel(def, i - 40, y, 50, clwid, "")
            AddHandler sb.Click, AddressOf Me.sb_Click
            y += 1
        Next
        ' The Other row is 50 pixels tall instead of 40, so i advances by 50.
        sb = AddFirstLabel("Other", i, y, 150, True, Nothing, Nothing, 50)
        sb.Width = 150
        AddHandler sb.Click, AddressOf Me.sbOtherReason_Click

        Dim t As DevExpress.XtraEditors.TextEdit = Createtextbox(i, Me.ClientRectangle.Width - sb.Right - 1)
        Me.Controls.Add(t)
        ' A 4 pixel high Label2 across the rest of the Other row only draws its underline. Its top
        ' at i - 4 puts that line on the row's bottom pixel.
        sb = AddsecondLabel(Nothing, i - 4, y, 150, clwid, "", 4)
        ' Leaves a 10 pixel gap before the Exit row. y was not incremented after Other, so Exit
        ' shares its tab index.
        i += 10
        ' A plain Label, so the Exit row gets no underline, and it shows the exit image instead of
        ' an ImageList entry.
        sb = AddFirstLabel("", i, y, 50, False, Nothing, My.Resources._32_Exit)
        AddHandler sb.Click, AddressOf Me.sbexit_Click
        sb = AddsecondLabel(Nothing, i - 40, y, 50, clwid, "Exit without Closing Call")
        AddHandler sb.Click, AddressOf Me.sbexit_Click
        ' i now holds the bottom of the Exit row, so the form is sized 2 pixels past it.
        Me.Height = i + 2

    End Sub

    ''' <summary>
    ''' posy is ByRef and advanced by ht, which is how Load moves to the next row. i is only the tab
    ''' index and image selector.
    ''' </summary>
    Private Function AddFirstLabel(ByVal sname As String, ByRef posy As Integer, ByVal i As Integer, ByVal wid As Integer, ByVal binherit As Boolean, ByVal def As DAL.OBJ.Definition, ByVal img As Object, Optional ByVal ht As Integer = 40) As Label

        Dim sb As Label

        If binherit Then
            sb = New Labelx()
        Else
            sb = New Label()
        End If
        sb.Location = New System.Drawing.Point(0, posy)
        sb.Text = sname
        sb.Tag = def
        sb.Size = New System.Drawing.Size(wid, ht)
        sb.BackColor = System.Drawing.Color.Transparent

        posy += ht

        sb.TabIndex = i
        If img Is Nothing Then
            ' Row n shows ImageList1 entry n Mod 25, so images repeat after 25 rows.
            sb.ImageIndex = i Mod 25
            sb.ImageList = Me.ImageList1
        Else
            sb.Image = img
        End If
        sb.BorderStyle = System.Windows.Forms.BorderStyle.None
        sb.ImageAlign = ContentAlignment.MiddleLeft
        sb.TextAlign = ContentAlignment.MiddleCenter
        sb.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular,
                           GraphicsUnit.Point, CType(0, Byte))
        Me.Controls.Add(sb)
        Return sb
    End Function

    ''' <summary>
    ''' Does not advance posy. The width clwid - left - 1 fills the row from left to one pixel short
    ''' of the client edge.
    ''' </summary>
    Private Function AddsecondLabel(ByVal def As DAL.OBJ.Definition,
                                    ByRef posy As Integer,
                                    ByVal i As Integer,
                                    ByVal left As Integer,
                                    ByVal clwid As Integer,
                                    ByVal stext As String, Optional ByVal ht As Integer = 40) As Label
        Dim sb As New Label2

        sb.Location = New System.Drawing.Point(left, posy)
        If def IsNot Nothing Then
            sb.Text = def.DefName
            ' Both labels of a definition row carry the same Definition in Tag, so either one
            ' works in sb_Click.
            sb.Tag = def
        Else
            sb.Text = stext
        End If
        sb.Size = New System.Drawing.Size(clwid - left - 1, ht)
        sb.BackColor = System.Drawing.Color.Transparent

        sb.TabIndex = i

        sb.BorderStyle = System.Windows.Forms.BorderStyle.None
        sb.TextAlign = ContentAlignment.MiddleLeft
        sb.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular,
                           GraphicsUnit.Point, CType(0, Byte))
        Me.Controls.Add(sb)
        Return sb
    End Function

    Private Sub sbOtherReason_Click(sender As Object, e As EventArgs)
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then MsgBox("No Connection") : Exit Sub
        ' Empty text shows a prompt and keeps the dialog open. Otherwise the text becomes a new
        ' definition marked SavetoMember.
        If txtOtherReason.Text <> "" Then
            Dim def As New DAL.OBJ.Definition
            def.DefName = txtOtherReason.Text
            def.SavetoMember = True
            NMLogic.DataBaseSaver.ClientSaver.Inst.SaveMemberDefinitionandCMR(_cm, _mdf, def, _cmc, _cancellingUser)
            Me.Close()
        Else
            MsgBox("Please enter a reason")
        End If

    End Sub

    Private Sub sb_Click(sender As Object, e As EventArgs)
        If CalviLio.ConnectionCheck.IsConnectionOK = False Then MsgBox("No Connection") : Exit Sub
        ' The Tag is the row's Definition, set by AddFirstLabel or AddsecondLabel.
        Dim sbl As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
        NMLogic.DataBaseSaver.ClientSaver.Inst.SaveMemberDefinitionandCMR(_cm, _mdf, CType(sbl.Tag, DAL.OBJ.Definition), _cmc, _cancellingUser)
        Me.Close()
    End Sub

    Private Sub sbexit_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
