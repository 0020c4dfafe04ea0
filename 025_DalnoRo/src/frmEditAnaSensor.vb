' Edits an AnaSensor through a working copy bound to the layout. Save validates it, copies it back
' onto the caller's object if one was given, stores the fields shown in the layout and closes with
' OK. Exit closes with Cancel.
Imports DAL.OBJ
Imports SQLLib.Serv
Imports CR.Serv
Imports CR.Sys.Logic
Public Class frmEditAnaSensor

    Private _OldAnaSensor As AnaSensor

    Public Sub New(ByVal AnaSensor As AnaSensor)

        ' This call is required by the designer.
        InitializeComponent()
        ' Keeps the caller's object so that it only changes on a valid save; Nothing means a new
        ' sensor.
        _OldAnaSensor = AnaSensor

        If AnaSensor Is Nothing Then
            AnaSensor = New AnaSensor
            Me.AnaSensorBindingSource.DataSource = AnaSensor
        Else
            Dim fr As AnaSensor = AnaSensor.DBCloneMe
            ' Sets the original's primary key on the clone so that saving it targets the same
            ' record.
            fr.PrimaryKey = AnaSensor.PrimaryKey
            Me.AnaSensorBindingSource.DataSource = fr
        End If
        Text = "Edit " & AnaSensor.SensorName

    End Sub
    Private Sub frmCountMeEventEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.ControlBox = False
        Dim eb As New AldaZa.EditorBuilder
        eb.SetService(AnaSensor.DB)
        eb.BuildEnumLookupandSpins(Of DAL.OBJ.AnaSensor)(LayoutControlGroup2)

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim nfy As AnaSensor = CType(AnaSensorBindingSource.DataSource, AnaSensor)
        If nfy.IsValid Then

            If _OldAnaSensor IsNot Nothing Then
                nfy.DBCopymeToTarget(_OldAnaSensor)
            End If

            ' Saves the working copy, limited to the properties found in the layout control.
            AnaSensor.DB.SaveObjectWithPropertyList(nfy, AldaZa.Properties.PropertListGetter.GetList(Me.DataLayoutControl1))

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' On invalid input the form stays open for correction.
            MsgBox(nfy)
        End If

    End Sub
End Class
