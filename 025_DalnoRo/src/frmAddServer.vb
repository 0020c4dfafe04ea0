' A dialog for entering one ServerChooser.ServerIP through a binding source. On save, it checks
' the entry and tests a database connection to it. If both succeed it adds the server to the list
' and closes with an OK result.
Imports SQLLib.Serv
Imports SQLLib.Core
Imports SQLLib.Data
Imports SQLLib.SQLGen
Imports DORMERIX.Objects
Imports NMLogic
Imports NMApp
Imports NMDAL2
Public Class frmAddServer
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ServerChooser_ServerIPBindingSource.DataSource = New ServerChooser.ServerIP
    End Sub

    Private Sub barExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub
    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Commits pending control edits into the bound ServerIP before it is read.
        Me.ServerChooser_ServerIPBindingSource.EndEdit()
        Dim sErr As String

        Dim oServerIP As ServerChooser.ServerIP = CType(Me.ServerChooser_ServerIPBindingSource.DataSource, ServerChooser.ServerIP)
        Dim aServerIPList As List(Of ServerChooser.ServerIP) = Nothing
        sErr = ""
        ' When CheckDefault fails, the user sees sErr and may continue with OK; Cancel abandons
        ' the save.
        If (ServerChooser.Inst.CheckDefault(oServerIP, aServerIPList, sErr)) OrElse MsgBox(sErr, MsgBoxStyle.OkCancel) <> MsgBoxResult.Cancel Then
            sErr = ""
            If oServerIP.IsValid Then
                Dim oReg As New Registry
                Dim sServer As String = oReg.ServerName
                ' The registry server name is switched temporarily so TestConnection targets the
                ' entered server, then restored afterwards on every path.
                oReg.ServerName = oServerIP.ConnectString

                If DAL.OBJ.NMUser.DB.TestConnection(oReg, sErr) Then
                    ServerChooser.Inst.AddServer(aServerIPList, oServerIP, sErr)
                    ' An empty sErr after AddServer is treated as success.
                    If sErr = "" Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        oReg.ServerName = sServer
                        Me.Close()
                    Else
                        MsgBox(sErr)
                    End If
                Else
                    MsgBox(sErr)
                End If

                oReg.ServerName = sServer
            Else
                MsgBox(oServerIP.sError)
            End If
        End If

    End Sub
End Class
