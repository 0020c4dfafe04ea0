' Edits the instant-messaging settings of one network connection in a dialog that the caller reads
' through DialogResult. On load it builds the editors, fetches the connection's stored settings or
' creates new ones on port 5222, and binds them. Save validates, stores both the settings and the
' parent connection, returns OK and closes.
Imports DevExpress.XtraBars
Imports AldaZa
Imports DORMERIX

Public Class frmIMConnectionEdit

    ''' <summary>
    ''' Connection given by the caller; new settings take it as their parent.
    ''' </summary>
    Private _nmcon As DAL.OBJ.NMConnection

    Public Sub New(nmcon As DAL.OBJ.NMConnection)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _nmcon = nmcon
    End Sub



    Private Sub frmIMConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Build all the Enum ComboBox and IntegerSpinners
        Dim editorbuilder As New EditorBuilder

        editorbuilder.BuildEnumLookupandSpins(Of DAL.OBJ.IMSettings)(LayoutControlGroup2)

        Dim imSettings As DAL.OBJ.IMSettings = DAL.OBJ.IMSettings.DB.GetOneFromConParent(_nmcon)

        ' No stored settings for this connection, so a fresh object linked to it is used.
        If imSettings Is Nothing Then
            imSettings = New DAL.OBJ.IMSettings
            imSettings.NMConnection_Parent = _nmcon

            'set the default remote port
            imSettings.RemotePort = 5222
        End If

        'show the IM settings
        IMSettingsBindingSource.DataSource = imSettings

        ' With no control box, the bar buttons are the normal way to close, and each sets
        ' DialogResult.
        Me.ControlBox = False

    End Sub


    Private Sub barSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barSave.ItemClick

        ' Pushes pending editor values into the bound object so validation sees the last edit.
        IMSettingsBindingSource.EndEdit()

        Dim imSettings As DAL.OBJ.IMSettings = CType(IMSettingsBindingSource.DataSource, DAL.OBJ.IMSettings)

        If imSettings.IsValid Then

            With DAL.OBJ.NMConnection.Prop
                DAL.OBJ.IMSettings.DB.SaveObject(imSettings)
                ' Only the listed connection properties are written back.
                DAL.OBJ.NMConnection.DB.SaveObjectwithProps(imSettings.NMConnection_Parent, .DeviceName, .IPAddress, .LocalPort, .RemotePort, .TimeOutMS, .ConnectionType)
            End With

            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        Else
            ' Invalid input keeps the dialog open and shows the error text.
            MsgBox(imSettings.sError)
        End If

    End Sub

 
    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
