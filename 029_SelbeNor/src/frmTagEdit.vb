' Shows a dialog for creating or editing a TagReader. The constructor binds either a new TagReader
' or a clone of the one passed in, and a nested EditorBuilder builds the lookup and spin editors.
' Picking a zone stores it on the builder and refreshes the ZoneSequence_Parent lookup, so that
' lookup lists only that zone's sequences. Saving validates the bound object, copies its values
' onto the caller's original if there is one, stores it, and closes with OK.
Imports DAL.OBJ
Imports CR.Serv
Imports AldaZa
Imports SQLLib
Imports DORMERIX.Objects
Imports NMApp.devices


Public Class frmTagEdit

    Public Sub New(ByVal TagReader As TagReader)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _OldTagreader = TagReader
        ' Built here: under Mono the zone editor's bound value arrives (EditValueChanging, which
        ' updates the sequence lookup) before Load.
        _eb = New eb(Me)
        _eb.SetService(DAL.OBJ.TagReader.DB)
        _eb.BuildEnumLookupandSpins(Of DAL.OBJ.TagReader)(LayoutControlGroup2)
        ' For a new TagReader, _OldTagreader stays Nothing, so saving stores the new object
        ' without copying it back.
        If TagReader Is Nothing Then
            TagReader = New DAL.OBJ.TagReader

            tagereaderBindingSource.DataSource = TagReader

        Else
            ' Binding a clone means Cancel leaves the caller's object unchanged.
            tagereaderBindingSource.DataSource = TagReader.DBCloneMe
        End If

    End Sub
    Private _OldTagreader As TagReader

    Private _eb As eb

    Private Sub frmCountMeEventEdit_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ControlBox = False

    End Sub

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub barEdit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEdit.ItemClick
        Dim tr As TagReader = tagereaderBindingSource.DataSource
        If tr.IsValid Then
            If _OldTagreader IsNot Nothing Then
                ' Copies the edited clone's values onto the caller's instance, so the caller sees
                ' the changes.
                tr.DBCopymeToTarget(_OldTagreader)
            End If

            TagReader.DB.SaveObject(tr)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' An invalid object shows its error text, and the dialog stays open.
            MsgBox(tr.sError)
        End If
    End Sub


    Private Sub Zone_ParentLookUpEdit_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles Zone_ParentLookUpEdit.EditValueChanged


    End Sub

    Private Sub Zone_ParentLookUpEdit_EditValueChanging(sender As System.Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles Zone_ParentLookUpEdit.EditValueChanging
        ' Set before the update call so that GetListData builds the list from the newly chosen
        ' zone.
        _eb.Currentzone = e.NewValue

        _eb.updatePropertyControl(Of TagReader)(TagReader.Prop.ZoneSequence_Parent.ToString)
    End Sub

    Private Class eb
        Inherits AldaZa.EditorBuilder

        Public Sub New(ByVal parent As frmTagEdit)
            _parent = parent

        End Sub
        Private _parent As frmTagEdit
        Friend Currentzone As Zone


        ''' <summary>
        ''' Only ZoneSequence_Parent gets a list. With a zone chosen it holds that zone's sequences,
        ''' and otherwise the parent sequences; every other property gets Nothing.
        ''' </summary>
        Protected Overrides Function GetListData(ByVal sproperty As String) As EditorBuilder.ListData

            If sproperty = TagReader.Prop.ZoneSequence_Parent.ToString Then
                If Currentzone IsNot Nothing Then
                    Return New AldaZa.EditorBuilder.ListData(ZoneSequence.DB.GetZoneSquences(Currentzone), ZoneSequence.Prop.SequenceName.ToString)
                Else
                    Return New AldaZa.EditorBuilder.ListData(ZoneSequence.DB.GetZoneParents, ZoneSequence.Prop.SequenceName.ToString)

                End If
            Else
                Return Nothing
            End If

        End Function

        Public Overrides Function GetListofIname(sPROPERTY As String) As System.Collections.IList

            ' Chooses between the same two lists as GetListData.
            If sPROPERTY = TagReader.Prop.ZoneSequence_Parent.ToString Then
                If Currentzone IsNot Nothing Then
                    Return (ZoneSequence.DB.GetZoneSquences(Currentzone))
                Else
                    Return (ZoneSequence.DB.GetZoneParents)

                End If
            End If
            Return Nothing

        End Function


    End Class




End Class
