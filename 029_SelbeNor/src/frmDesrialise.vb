''' <summary>
''' Lets the user pick a saved file and deserialise it into a list, which the caller reads through
''' SerialLst. The constructor chooses the serialiser from the given type before the form loads,
''' because Load asks that serialiser for the file names to show. Saving stays disabled until a file
''' is selected. Confirming the serialiser's warning deserialises the chosen file, stores the list
''' and closes with DialogResult OK, while exit closes with None.
''' </summary>
Public Class frmDesrialise
    Private _Serialiser As NMLogic.ISerialiser
    Private _SerialList As IList

    Public Sub New(stype As Type)

        ' This call is required by the designer.
        InitializeComponent()
        getserialiser(stype)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub getserialiser(stype As Type)
        ' Only the NotifyEvent type is matched; for any other type no serialiser is assigned.
        If stype Is GetType(DAL.OBJ.NotifyEvent) Then
            _Serialiser = New NMLogic.NESerialiser

        End If
    End Sub


    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        lbFileName.Text = CStr(ListBox1.SelectedItem)
        If ListBox1.SelectedItem IsNot Nothing Then
            BarSave.Enabled = True
        End If
    End Sub

    Private Sub BarSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        If (MsgBox(_Serialiser.GetWarning(), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
            _SerialList = _Serialiser.Deserialise(CStr(ListBox1.SelectedItem))
            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        End If
    End Sub

    Private Sub frmDesrialise_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadFiles()
        BarSave.Enabled = False
    End Sub

    Private Sub LoadFiles()
        Dim fileList As List(Of String) = _Serialiser.getallFileNames()
        For Each fname As String In fileList
            ListBox1.Items.Add(fname)
        Next
    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.None
        Me.Close()
    End Sub
    ''' <summary>
    ''' Stays Nothing unless the warning was confirmed, which is also the only path that sets
    ''' DialogResult OK.
    ''' </summary>
    Public ReadOnly Property SerialLst As IList
        Get

            Return _SerialList
        End Get
    End Property
End Class
