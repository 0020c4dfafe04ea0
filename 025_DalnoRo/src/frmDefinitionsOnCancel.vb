' A dialog that shows the definitions linked to a cancel object as a vertical stack of rows and
' lets the user pick one, or type a custom one, before closing with Save or Exit. The constructor
' loads and sorts the list, restores the saved form size from XML and works out the starting
' height. On Load each Def builds its own row control, and the form stacks the rows below a
' 100-pixel top band. Each row's focusSet event goes to FocusSet, which records the choice and
' enables Save. Resize moves the same rows again, and closing writes the current size back to
' file.
Imports CR.Serialisation
Imports System.IO
Imports DAL.OBJ
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.LookAndFeel

Public Class frmDefinitionsOnCancel
    Inherits Form
    Public Property DefChosen As Def
    Public Sub New(cmc As CMCancel)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _cmc = cmc
        Me.Text += " " & cmc.SName
        _lst = Definition.DB.ZGetFromCancelParentOf(Of Def)(cmc)
        _lst.Sort()
        _fsize = FormSize.Deserialise(Me)
        If _fsize Is Nothing Then
            _fsize = New FormSize(Me.Width, Me.Height)
            _fsize.Serialise(Me)
        End If
        ' Only the saved width is used; the height comes from the row count. For example, 3
        ' definitions give 120 * 3 + 100 = 460. With an empty list, Case Else gives 61 * 0 + 100 =
        ' 100.
        _rect = New Rectangle(Me.ClientRectangle.Location, New Size(_fsize.Width, GetbuttonHeight(_lst.Count) * _lst.Count + 100))
    End Sub

    ''' <summary>
    ''' Rows get shorter as the count grows, so larger lists stay compact. Counts of 8 or more, and
    ''' 0, all fall to 61 pixels.
    ''' </summary>
    Function GetbuttonHeight(count As Integer) As Integer

        Select Case count
            Case 1
                Return 160
            Case 2
                Return 140
            Case 3
                Return 120
            Case 4
                Return 100
            Case 5
                Return 90
            Case 6
                Return 80
            Case 7
                Return 70
            Case Else
                Return 61
        End Select
    End Function


    ''' <summary>
    ''' Holds the caption last written by FocusSet, which is the text of the row that last raised
    ''' focusSet.
    ''' </summary>
    Public ReadOnly Property DefinitionResult() As String
        Get
            Return BardefName.Caption
        End Get
    End Property

    ''' <summary>
    ''' Empty text disables Save but keeps any earlier DefChosen. When a non-blank definition takes
    ''' focus, every blank row's text box is cleared, so a typed entry and a picked button are never
    ''' both shown.
    ''' </summary>
    Private Sub FocusSet(text As String, def As Def)
        barSave.Enabled = text.Length > 0
        If text.Length > 0 Then
            DefChosen = def
        End If
        Me.BardefName.Caption = text
        If Not def.IsBlank Then
            For Each d As Def In _lst
                Dim b = TryCast(d.BT, ButtonandTextBox)
                If b IsNot Nothing Then
                    b.setBlank()
                End If
            Next
        End If
    End Sub
    Private _fsize As FormSize
    Private _lst As List(Of Def)
    Private _cmc As CMCancel
    ''' <summary>
    ''' ReadOnly, so it is set once in the constructor and then applied as the form size on Load.
    ''' </summary>
    Private ReadOnly _rect As Rectangle

    Private Sub frmDefinitions2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Size = _rect.Size
        If _lst IsNot Nothing Then
            CreateControls(GetRectangle())
        End If
    End Sub
    Private Function GetRectangle() As Rectangle
        ' Skips the top 100 pixels, matching the 100 added to the height in the constructor.
        Return New Rectangle(Me.ClientRectangle.Left, 100, Me.ClientRectangle.Width, Me.ClientRectangle.Height - 100)
    End Function

    ''' <summary>
    ''' Row used for a blank definition. A text box fills the row and the button sits two-thirds of
    ''' the way across. Typed text is reported through the base class's focusSet event.
    ''' </summary>
    Class ButtonandTextBox
        Inherits ButtonWrapper
        Sub New(def As Def)
            MyBase.New(def)
            _textedit = New DevExpress.XtraEditors.TextEdit()
            _textedit.Properties.AutoHeight = False
            _textedit.Properties.NullValuePrompt = "Enter custom definition"
            _BT.Text = "Enter Manually and Save"
        End Sub
        Protected WithEvents _textedit As DevExpress.XtraEditors.TextEdit
        Dim _size As Size
        Dim _location As Point
        ''' <summary>
        ''' Set just before setBlank clears the box, so the TextChanged caused by clearing does not
        ''' report empty text. The first TextChanged or GotFocus that sees the flag resets it.
        ''' </summary>
        Private _settingBlank As Boolean
        Private _ownFont As Font
        Friend Sub setBlank()
            _settingBlank = True
            _textedit.Text = ""
        End Sub
        ''' <summary>
        ''' Empty override, so blank rows do not get the cyan colour set in the base constructor.
        ''' </summary>
        Protected Overrides Sub setButtoncolour()

        End Sub
        Public Overrides Property Size() As Size
            Get
                Return _size
            End Get
            Set(ByVal Value As System.Drawing.Size)
                _size = Value
                _textedit.Size = New Size(Value.Width, Value.Height)
                Dim oldfont = _textedit.Font
                If Value.Height > 0 Then
                    ' The font is 30% of the row height, so a 120-pixel row gets size 36 in the
                    ' old font's unit. The font that was previously owned is disposed only after
                    ' the new one is assigned.
                    Dim newfont = New Font(oldfont.Name, Value.Height * 0.3, oldfont.Style, oldfont.Unit)
                    _textedit.Properties.Appearance.Font = newfont
                    If _ownFont IsNot Nothing Then
                        _ownFont.Dispose()
                    End If
                    _ownFont = newfont
                End If
            End Set
        End Property
        Public Overrides Property Location() As Point
            Get
                Return _location
            End Get
            Set(ByVal Value As Point)
                _location = Value
                ' Uses _size, so Size must be set before Location, as CreateControls and
                ' PositionControls do. With a width of 600, the button's X is Value.X + 400.
                _BT.Location = New Point(Value.X + _size.Width * 2 / 3, Value.Y)
                _textedit.Location = Value
            End Set
        End Property
        Public Overrides Sub AddToform(frm As Form)
            frm.Controls.Add(_textedit)

        End Sub
        Private Sub _textedit_GotFocus(sender As Object, e As EventArgs) Handles _textedit.GotFocus
            If Not _settingBlank Then
                raisegotfocus(_textedit.Text)
            Else
                _settingBlank = False
            End If
        End Sub
        Private Sub _textedit_TextChanged(sender As Object, e As EventArgs) Handles _textedit.TextChanged
            If Not _settingBlank Then
                raisegotfocus(_textedit.Text)
            Else
                _settingBlank = False
            End If
        End Sub
        ''' <summary>
        ''' Reads and writes the button caption, not the text box. Typed text reaches FocusSet only
        ''' through raisegotfocus.
        ''' </summary>
        Public Overrides Property Text() As String
            Get
                Return _BT.Text
            End Get
            Set(ByVal Value As String)
                _BT.Text = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Row for one definition: a single button whose focus raises focusSet with the button caption
    ''' and the owning Def.
    ''' </summary>
    Class ButtonWrapper
        Protected WithEvents _BT As New SimpleButtonEx
        Public Event focusSet(text As String, def As Def)
        Sub New(def As Def)
            setButtoncolour()
            _parent = def
        End Sub
        Protected _parent As Def
        Public Overridable Property Text() As String
            Get
                Return _BT.Text
            End Get
            Set(ByVal Value As String)
                _BT.Text = Value
            End Set
        End Property
        Public Overridable Property Size() As Size
            Get
                Return _BT.Size
            End Get
            Set(ByVal Value As System.Drawing.Size)
                _BT.Size = Value
            End Set
        End Property
        Public Overridable Property Location() As Point
            Get
                Return _BT.Location
            End Get
            Set(ByVal Value As Point)
                _BT.Location = Value
            End Set
        End Property
        Public Overridable Sub AddToform(frm As Form)
            frm.Controls.Add(_BT)
        End Sub
        Protected Overridable Sub setButtoncolour()
            ' Light cyan background for ordinary definition buttons.
            _BT.Appearance.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        End Sub
        Private Sub _BT_GotFocus(sender As Object, e As EventArgs) Handles _BT.GotFocus
            raisegotfocus(_BT.Text)
        End Sub
        Protected Sub raisegotfocus(text As String)
            RaiseEvent focusSet(text, _parent)

        End Sub
    End Class

    Public Class Def
        Inherits Definition
        Implements IComparable(Of Definition)
        Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Type lookups use the base Definition type rather than Def.
        ''' </summary>
        Public Overrides ReadOnly Property GetTypeLookup() As System.Type
            Get
                Return GetType(Definition)
            End Get
        End Property
        Public BT As ButtonWrapper
        ''' <summary>
        ''' Keeps the wrapper in BT so PositionControls can find each row's control later. Blank
        ''' definitions get the text-box row, and the rest get a button captioned with DefName.
        ''' </summary>
        Public Function CreateNew() As ButtonWrapper
            If MyBase.IsBlank Then
                BT = New ButtonandTextBox(Me)
                BT.Text = "Enter Manually and Save"
            Else

                BT = New ButtonWrapper(Me)
                BT.Text = Me.DefName

            End If
            Return BT
        End Function

        ''' <summary>
        ''' Blank definitions sort before non-blank ones, and within each group rows run in
        ''' ascending PrimaryKey. For example, a blank with key 5 comes before a non-blank with key
        ''' 2.
        ''' </summary>
        Overloads Function CompareTo(other As Definition) As Integer Implements IComparable(Of Definition).CompareTo
            'sort blanks to front
            If Not MyBase.IsBlank Then
                If other.IsBlank Then
                    Return 1
                ElseIf Me.PrimaryKey = other.PrimaryKey Then
                    Return 0
                ElseIf Me.PrimaryKey > other.PrimaryKey Then
                    Return 1
                Else
                    Return -1
                End If
            ElseIf Not other.IsBlank Then
                Return -1
            ElseIf Me.PrimaryKey = other.PrimaryKey Then
                Return 0
            ElseIf Me.PrimaryKey > other.PrimaryKey Then
                Return 1
            Else
                Return -1
            End If
        End Function
    End Class

    Public Class FormSize

        Public Sub New(width As Integer, height As Integer)
            Me.Height = height
            Me.Width = width
        End Sub
        Sub New()

        End Sub
        Public Property Height() As Integer
        Public Property Width() As Integer
        ''' <summary>
        ''' One XML file per form name, kept under the application's serial data path.
        ''' </summary>
        Private Shared Function GetfilePath(frm As Form) As String
            Return Path.Combine(NMApp.Registry.Inst.SerialDataPath, frm.Name & "_Size.xml")

        End Function
        ''' <summary>
        ''' Returns Nothing when no file exists yet, which makes the constructor write the current
        ''' size as a default.
        ''' </summary>
        Public Shared Function Deserialise(frm As Form) As FormSize

            Dim filepath = GetfilePath(frm)
            If IO.File.Exists(filepath) Then
                Return (New XMLSerialise(filepath).Deserialise(Of FormSize)())
            Else
                Return Nothing
            End If
        End Function
        Public Sub Serialise(frm As Form)
            Call New XMLSerialise(GetfilePath(frm)).Serialise(Me)
        End Sub

    End Class

    Private Sub frmDefinitions2_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If _lst IsNot Nothing Then
            PositionControls(GetRectangle())
        End If

    End Sub
    Private Sub CreateControls(rect As Rectangle)
        ' OldOldY starts one row above, so the first height, OldY - OldOldY, equals RectHeight.
        ' For example, a band starting at 100 and 360 tall with 3 rows gives rows at Y 100, 220
        ' and 340, each 120 high.
        Dim OldY As Double = rect.Y
        Dim RectHeight As Double = rect.Height / _lst.Count
        Dim OldOldY As Double = OldY - RectHeight
        For Each def In _lst
            Dim bw = def.CreateNew
            bw.Size = New Size(rect.Width, OldY - OldOldY)
            bw.Location = New Point(0, OldY)
            bw.AddToform(Me)
            ' Every row reports focus to the same FocusSet, which gets the row's Def from the
            ' event.
            AddHandler bw.focusSet, AddressOf FocusSet
            OldOldY = OldY
            OldY += RectHeight
        Next
    End Sub
    Private Sub PositionControls(rect As Rectangle)
        Dim OldY As Double = rect.Y
        Dim RectHeight As Double = rect.Height / _lst.Count
        Dim OldOldY As Double = OldY - RectHeight
        For Each def In _lst
            ' Definitions without a control are skipped without moving Y down, so no gap is left.
            If def.BT IsNot Nothing Then
                def.BT.Size = New Size(rect.Width, OldY - OldOldY)
                def.BT.Location = New Point(0, OldY)
                OldOldY = OldY
                OldY += RectHeight
            End If
        Next

    End Sub

    Private Sub frmDefinitions2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The constructor always sets _fsize, so the size is saved on every close, whichever
        ' button ends the dialog.
        If _fsize IsNot Nothing Then
            _fsize = New FormSize(Me.Width, Me.Height)
            _fsize.Serialise(Me)
        End If
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barSave.ItemClick
        ' The caller reads DefChosen or DefinitionResult after an OK result.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Under skin styles this button uses a view info whose painter draws the focus rectangle in
    ''' red and green. Other styles keep the default painting.
    ''' </summary>
    Class SimpleButtonEx
        Inherits SimpleButton

        Protected Overrides Function CreateViewInfo() As DevExpress.XtraEditors.ViewInfo.BaseStyleControlViewInfo
            If Me.LookAndFeel.Style = LookAndFeelStyle.Skin Then
                Return New SimpleButtonViewInfoEx(Me)
            Else
                Return MyBase.CreateViewInfo()
            End If
        End Function

        Private Class SimpleButtonViewInfoEx
            Inherits SimpleButtonViewInfo

            Public Sub New(ByVal owner As SimpleButton)
                MyBase.New(owner)
            End Sub

            Protected Overrides Function GetButtonPainter() As DevExpress.XtraEditors.Drawing.EditorButtonPainter
                Return New EditorButtonPainterEx(LookAndFeel)
            End Function

            Private Class EditorButtonPainterEx
                Inherits DevExpress.XtraEditors.Drawing.SkinEditorButtonPainter
                Public Sub New(ByVal provider As DevExpress.Skins.ISkinProvider)
                    MyBase.New(provider)
                End Sub

                Protected Overrides Sub DrawFocusRect(ByVal e As DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs, ByVal rect As Rectangle)
                    e.Paint.DrawFocusRectangle(e.Graphics, rect, Color.Red, Color.Green)
                End Sub

            End Class
        End Class
    End Class
End Class
