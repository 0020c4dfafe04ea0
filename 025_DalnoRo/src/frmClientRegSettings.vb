''' <summary>
''' A settings dialog that binds a new client registry object to its controls, validates and saves
''' it, and opens service log files for viewing. Load binds the registry, and the save item commits
''' pending edits before checking and saving it. The log items open a log viewer modally, either for
''' today's client log or for a file picked from the message service debugger's base path.
''' </summary>
Public Class frmClientRegSettings


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Pushes any value still pending in a bound control into the registry, so the location
        ' check and the save see the latest typing.
        ClienRegistryBindingSource.EndEdit()
        Dim registry As NMApp.ClientRegistry = ClienRegistryBindingSource.DataSource
        ' An empty location stops the save and keeps the form open for correction.
        If registry.ClientLocation = "" Then
            MsgBox("Please enter a valid location name ")
            Exit Sub
        End If
        registry.SaveAll()
        Me.Close()
    End Sub

    Private Sub frmLocationName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim registry As NMApp.ClientRegistry = New NMApp.ClientRegistry
        ClienRegistryBindingSource.DataSource = registry
        ' With no control box, the form is left only through the bar items.
        ControlBox = False


    End Sub

    Private Sub BarViewTodaysLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarViewTodaysLog.ItemClick

        With NMApp.Debugging.ClientDebugger.This.TodaysFile
            If .Exists Then
                ' Using disposes the viewer once its modal dialog returns.
                Using logForm = New frmServiceLog(.FullName)
                    logForm.ShowDialog()
                End Using
            Else
                MsgBox("File does not exist")
            End If
        End With

    End Sub

    Private Sub barFindLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barFindLog.ItemClick
        DAL.OBJ.SiteInfo.DB.GetSiteInfo()
        OpenFileDialog1.InitialDirectory = NMApp.Debugging.MessageServiceDebugger.This.BasePath
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim fileName As String = OpenFileDialog1.FileName
            Using logForm = New frmServiceLog(fileName)
                logForm.ShowDialog()
            End Using
        End If

    End Sub
End Class
