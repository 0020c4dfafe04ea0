' Drives a user import from a file through the shared Importer.Inst object. On load it restores
' saved column settings, fills the field lookup and shows empty column info. Choosing a file
' imports record 0 and shows its column mapping in the grid, and the advance and regress buttons
' move _RecordNum and re-import that record. The file name kept in barFileName.Caption gates
' advance, regress, save and build. Save serialises the edited column list, and Build Users passes
' that list and the file name to Importer.Inst.BuildUsers, optionally after clearing existing
' users.
Imports NMLogic.Users
Imports System.IO
Imports NMLogic.Users.Importer
Imports SQLLib.Serv
Imports DAL.OBJ
Imports ADebug
Imports DebugSettings
Public Class frmUserImport
    Inherits DelegateForm


    Private Sub Barimport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barimport.ItemClick
        Dim fdlg As New OpenFileDialog()
        Dim str As String = Importer.Inst.AllData.LastFileImport
        If Not str = "" Then
            Dim fi As New FileInfo(str)
            fdlg.InitialDirectory = fi.DirectoryName & "\"
            fdlg.FileName = (str.Replace(fdlg.InitialDirectory, ""))
        End If
        If fdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            barFileName.Caption = fdlg.FileName
            ' A newly chosen file always starts at record 0, so the regress button is disabled
            ' until the user advances.
            _RecordNum = 0
            Importer_ColumnInfoBindingSource.DataSource = Importer.Inst.ImportFile(fdlg.FileName, 0, True)
            GridView1.RefreshData()
            EnableButtuns()
        End If

    End Sub


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' The cast requires the grid's data source to be the column list set by load or import.
        Importer.Inst.Serialise(CType(Importer_ColumnInfoBindingSource.DataSource, List(Of ColumnInfo)))

        MsgBox("Serialised Column Information")
    End Sub
    Private Sub frmUserImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MyBase.AllowLog = False
    End Sub
    Private Sub frmUserImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Logging through the base form is switched on here and off again in FormClosing, so it
        ' only applies while this form is open.
        MyBase.AllowLog = True
        Importer.Inst.Deserialise()
        ' Registers this form with the client debugger; the ShowMessage override below shows each
        ' message as a line in ListBox1.
        NMApp.Debugging.ClientDebugger.This.DelegateForm = Me
        Dim fddl As List(Of FieldData)
        fddl = Importer.Inst.CreateAllFieldDataList()
        FieldDataBindingSource.DataSource = fddl
        ' Sizing the dropdown to the field count lets the lookup show every field without
        ' scrolling.
        RepositoryItemLookUpEdit1.DropDownRows = fddl.Count
        RepositoryItemLookUpEdit1.ShowFooter = False
        RepositoryItemLookUpEdit1.ShowHeader = False
        Importer_ColumnInfoBindingSource.DataSource = Importer.Inst.GetEmptyColumnInfo()
        GridView1.RefreshData()
        EnableButtuns()
        ' With the control box hidden, the form can only be closed through the exit button.
        Me.ControlBox = False
    End Sub


    Private Sub barBuildUsers_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barBuildUsers.ItemClick
        Dim ul As List(Of NMUser) = NMUser.DB.Getall
        If ul.Count > 0 Then
            Dim answer As MsgBoxResult
            ' Yes deletes users and user-group links without building, so a second click is needed
            ' to import; No builds on top of existing users; Cancel does nothing.
            answer = MsgBox("There are currently " & ul.Count & " users in the database. Do you wish to delete them ?", MsgBoxStyle.YesNoCancel)
            If answer = MsgBoxResult.Yes Then
                NMUser.DB.DeleteAll()
                NMUserUGroup.DB.DeleteAll()
            ElseIf answer = MsgBoxResult.Cancel Then
            Else
                If Not barFileName.Caption = "" Then
                    Importer.Inst.BuildUsers(barFileName.Caption, CType(Importer_ColumnInfoBindingSource.DataSource, List(Of ColumnInfo)))

                End If
            End If
        Else
            If Not barFileName.Caption = "" Then
                Importer.Inst.BuildUsers(barFileName.Caption, CType(Importer_ColumnInfoBindingSource.DataSource, List(Of ColumnInfo)))
            End If
        End If
    End Sub

    Protected Overrides Sub ShowMessage(ByVal msg As String)
        ListBox1.Items.Add(msg)
    End Sub

    Private Sub BarFixedVariables_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarFixedVariables.ItemClick
        Dim fv As New frmImportVariables(Importer.Inst.AllData.FF)
        fv.ShowDialog()
    End Sub
    ''' <summary>
    ''' Zero-based index of the file record whose values are shown in the grid.
    ''' </summary>
    Private _RecordNum As Integer = 0

    Private Sub barRecordInFile_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Re-imports the current record without moving the position.
    ''' </summary>
    Private Sub barRecordInFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If Not barFileName.Caption = "" Then
            Importer_ColumnInfoBindingSource.DataSource = Importer.Inst.ImportFile(barFileName.Caption, _RecordNum, False)
            GridView1.RefreshData()
        End If
    End Sub

    Private Sub barAdvance_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAdvance.ItemClick
        If Not barFileName.Caption = "" Then
            _RecordNum += 1
            BuildColinfo()
        End If
    End Sub

    Private Sub barRegress_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barRegress.ItemClick
        If Not barFileName.Caption = "" Then
            _RecordNum -= 1
            BuildColinfo()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the grid for the current _RecordNum, then refreshes button states so the new
    ''' position is respected.
    ''' </summary>
    Private Sub BuildColinfo()
        If Not barFileName.Caption = "" Then
            Importer_ColumnInfoBindingSource.DataSource = Importer.Inst.ImportFile(barFileName.Caption, _RecordNum, False)
            GridView1.RefreshData()
        End If
        EnableButtuns()

    End Sub
    Private Sub EnableButtuns()
        If Not barFileName.Caption = "" Then
            barRegress.Enabled = _RecordNum > 0
            ' With CurrentFileRecordCount 10, advance stays enabled while _RecordNum is below 7,
            ' so 7 is the highest index the buttons reach; regress is disabled at 0, keeping the
            ' index from going negative.
            barAdvance.Enabled = (_RecordNum < (Importer.Inst.CurrentFileRecordCount - 3))
        Else
            barAdvance.Enabled = False
            barRegress.Enabled = False
        End If
        barBuildUsers.Enabled = barFileName.Caption <> ""
        BarSave.Enabled = barFileName.Caption <> ""
    End Sub
End Class
