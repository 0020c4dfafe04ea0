' Lets the user edit a sensor connection and its base units, then save them. On load it binds
' either the object returned by DBCloneMe on the passed-in connection or a new connection, and
' Setvisdatasource then picks one of two layouts from the connection type. The Base type edits a
' single SensorBaseUnit. Any other type shows a grid of base units, which the Link dialog
' maintains. Save validates the bound connection and, for Base, the bound unit before writing
' them.
Imports DAL.OBJ
Imports DORMERIX.Objects
Imports NMApp.Sensors
Imports AldaZa.KV
Imports SQLLib

Public Class frmSensorConnection
    ''' <summary>
    ''' Kept as passed in, and used only to look up the existing base unit; all edits go to the
    ''' object bound in Load.
    ''' </summary>
    Private _Oldnmcon As NMConnection
    Public Sub New(nmcon As NMConnection)
        _Oldnmcon = nmcon
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub frmSensorConnection_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim thenew As NMConnection
        If _Oldnmcon IsNot Nothing Then
            thenew = _Oldnmcon.DBCloneMe
        Else
            thenew = New NMConnection
        End If
        ' The lookup is filled before the connection is bound, so the type editor can show the
        ' bound value.
        EnumLookupBuilder.UpdateLookup(Of SensorConnectionType)(SensorConnectionTypeLookUpEdit)
        NMConnectionBindingSource.DataSource = thenew
        Setvisdatasource(True)
    End Sub
    ''' <summary>
    ''' With buseexisting True the type comes from the bound connection. With False the caller
    ''' supplies stype, because the bound value has not changed yet.
    ''' </summary>
    Private Sub Setvisdatasource(buseexisting As Boolean, Optional stype As SensorConnectionType = SensorConnectionType.Base)
        Dim nmcon As NMConnection
        nmcon = NMConnectionBindingSource.DataSource
        If buseexisting Then
            stype = nmcon.SensorConnectionType
        End If
        If stype = SensorConnectionType.Base Then
            DataLayoutControl2.Visible = True
            ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            barLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            Dim baseUnit As SensorBaseUnit
            ' A unit already in the binding source is kept, so switching the type away and back
            ' does not reload it and lose edits.
            baseUnit = TryCast(SensorBaseUnitBindingSource.DataSource, SensorBaseUnit)
            If baseUnit Is Nothing Then
                baseUnit = SensorBaseUnit.DB.GetSensorBaseUnit(_Oldnmcon)
                If baseUnit Is Nothing Then
                    baseUnit = New SensorBaseUnit
                    ' If no unit is found, a new one is attached to the bound connection.
                    baseUnit.NMConnection_Parent = nmcon
                End If
                SensorBaseUnitBindingSource.DataSource = baseUnit
            End If
            GridControl1.Visible = False
        Else
            Dim baseUnits As List(Of SensorBaseUnit)
            baseUnits = TryCast(SensorBaseUnitListBindingSource.DataSource, List(Of SensorBaseUnit))
            ' The list is queried only when the binding source does not already hold one.
            If baseUnits Is Nothing Then
                refreshbaseunits(nmcon)
                baseUnits = SensorBaseUnit.DB.GetAllFomNMcon(nmcon)
                SensorBaseUnitListBindingSource.DataSource = baseUnits
            End If
            GridControl1.Visible = True
            DataLayoutControl2.Visible = False
            ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            barLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub
    ''' <summary>
    ''' Requeries the units for the connection and redraws the grid, so the list reflects changes
    ''' made elsewhere.
    ''' </summary>
    Private Sub refreshbaseunits(nmcon As NMConnection)
        Dim baseUnits As List(Of SensorBaseUnit)
        baseUnits = SensorBaseUnit.DB.GetAllFomNMcon(nmcon)
        SensorBaseUnitListBindingSource.DataSource = baseUnits
        Me.GridView1.RefreshData()
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' Closes with Cancel without saving anything.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        Dim nmcon As NMConnection
        nmcon = NMConnectionBindingSource.DataSource
        If nmcon.IsValid Then
            ' The connection is validated first; for Base the unit is then checked. An invalid
            ' object shows its sError and leaves the form open.
            If nmcon.SensorConnectionType = SensorConnectionType.Base Then
                Dim unit As SensorBaseUnit
                unit = SensorBaseUnitBindingSource.DataSource
                If unit.IsValid Then
                    unit.NMConnection_Parent = nmcon
                    ' The unit takes its parent and IP address from the connection, and the
                    ' connection is saved before the unit that refers to it.
                    unit.IPAddress = nmcon.IPAddress
                    NMConnection.DB.SaveObject(nmcon)
                    SensorBaseUnit.DB.SaveObject(unit)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(unit.sError)
                End If
            Else
                ' For non-Base types only the connection is written.
                NMConnection.DB.SaveObject(nmcon)
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox(nmcon.sError)
        End If
    End Sub

    Private Sub SensorConnectionTypeLookUpEdit_EditValueChanging(sender As System.Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles SensorConnectionTypeLookUpEdit.EditValueChanging
        ' EditValueChanging fires before the new value is committed, so e.NewValue is passed in
        ' explicitly.
        Setvisdatasource(False, e.NewValue)
    End Sub

    Private Sub barLink_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLink.ItemClick
        Using bublink As New frmSensorBaseUnits(NMConnectionBindingSource.DataSource)
            bublink.ShowDialog()
        End Using
        ' Reloads the list after the dialog closes, so links made there show in the grid.
        refreshbaseunits(NMConnectionBindingSource.DataSource)
    End Sub

End Class
