' Shows a dialog that saves a list to a named file through a serialiser chosen from the list's
' runtime type. The constructor stores the list and picks the serialiser. Load fills the list box
' with the serialiser's known file names, and picking one copies it into the name box. Save writes
' the list, records the name in FileName and closes with OK, while Exit closes with Cancel.
#Region "Imports"

Imports DAL.OBJ

#End Region

Public Class frmSerialiseLst

#Region "member varaibles"

    Dim _filename As String
    ''' <summary>
    ''' Stays Nothing unless getserialiser recognises the list type.
    ''' </summary>
    Dim _Serialiser As NMLogic.ISerialiser
    Dim _lstSerial As IList

#End Region

#Region "Constructor"
    Public Sub New(ByVal lstSerial As IList)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lstSerial = lstSerial
        getserialiser(lstSerial)
    End Sub

    Public Sub New(ByVal lstSerial As IList, ByVal filename As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lstSerial = lstSerial
        getserialiser(lstSerial)
        txtFileName.Text = filename
    End Sub

    Private Sub getserialiser(ByVal lstSerial As IList)
        ' Is compares exact types, so a subclass of List(Of NotifyEvent) or a NotifyEvent array
        ' does not match.
        If lstSerial.GetType Is GetType(List(Of NotifyEvent)) Then
            _Serialiser = New NMLogic.NESerialiser
        End If
    End Sub

    ReadOnly Property FileName() As String
        Get
            Return _filename
        End Get
    End Property

#End Region

#Region "button save click"
    Private Sub BarSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        If txtFileName.TextLength > 0 Then

            ' Overwriting needs confirmation, and Cancel leaves the dialog open with no
            ' DialogResult set.
            If _Serialiser.FileExists(txtFileName.Text) Then
                Dim i As Integer = MsgBox("Serialisation file already exists. do you whish to replace it ?", MsgBoxStyle.OkCancel)
                If i = MsgBoxResult.Ok Then
                    _Serialiser.Serialise(_lstSerial, txtFileName.Text)
                    ' FileName is set only after Serialise returns, so it stays Nothing when the
                    ' user cancels.
                    _filename = txtFileName.Text
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                ' For Each casts every element to NotifyEvent, so a list holding any other type
                ' throws InvalidCastException here.
                Dim cdl As New List(Of NotifyEvent)
                For Each cd As NotifyEvent In _lstSerial
                    cdl.Add(cd)
                Next

                _Serialiser.Serialise(cdl, txtFileName.Text)
                _filename = txtFileName.Text
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox("Please enter as file name")
        End If

    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "populate list box for all files"

    ''' <summary>
    ''' Runs once before the form is shown, so files saved later appear only when the dialog is
    ''' reopened.
    ''' </summary>
    Private Sub frmMapFileName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadMapFiles()
    End Sub

    Private Sub LoadMapFiles()
        'Populate list box of all files
        Dim ls As List(Of String) = _Serialiser.getallFileNames
        For Each s As String In ls
            Me.ListBox1.Items.Add(s)
        Next

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Skips the copy when the list box holds no items.
        If ListBox1.Items.Count > 0 Then
            Dim strSelected As String = CStr(ListBox1.SelectedItem)
            txtFileName.Text = strSelected
        End If
    End Sub

#End Region

    Protected Overridable ReadOnly Property GEtExtension() As String
        Get
            Return ".mpf"
        End Get
    End Property

End Class
