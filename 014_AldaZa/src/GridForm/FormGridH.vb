' Wires a DevExpress grid view, its binding source and add/delete bar buttons to an IService(Of t)
' so rows are loaded, added, saved on edit and deleted through the service. Load sets up the
' lookups and grid defaults, binds the data, and then focuses the first row. SetFocusData runs
' after every focus change, add, delete and save, and keeps the delete button in step with the
' focused object. Subclasses can hook in through OnLoadOrFocusChange, OnCaptionsSet and OnAddnew,
' or override the data source, the save and the delete permission.
Imports DevExpress.XtraGrid.Views.Grid
Imports CR.Serv
Imports SQLLib.Common
Imports DORMERIX
Imports DevExpress.XtraBars
Imports AldaZa.KV
Imports GPI

Namespace GridForm
	Public Class FormGridH(Of t As {New, IDbCloneable, IPK, IIsValid})
		Protected _frm As IGridForm
		Private WithEvents GridView1 As GridView
		Private WithEvents AddButton As DevExpress.XtraBars.BarButtonItem
		Private WithEvents DeleteButton As DevExpress.XtraBars.BarButtonItem
		Protected _svc As IService(Of t)
		Protected _eb As EditorBuilder

		''' <summary>
		''' When no EditorBuilder is passed, a new one is created. Either way it receives the
		''' service. With Buildcontext True, a GridViewcontext is created and any add or delete
		''' buttons present on the form are registered with it.
		''' </summary>
		Public Sub New(ByVal frm As IGridForm, ByVal svc As IService(Of t), Optional ByVal eb As EditorBuilder = Nothing, Optional ByVal Buildcontext As Boolean = False)
			_frm = frm
			GridView1 = frm.GridView
			AddButton = frm.AddButton
			DeleteButton = frm.DeleteButton
			_svc = svc
			If eb IsNot Nothing Then
				_eb = eb
			Else
				_eb = New EditorBuilder
			End If
			_eb.SetService(svc)
			If Buildcontext Then
				_ct = New GridUtilities.GridViewcontext(Of t)(GridView1)
				If Not frm.AddButton Is Nothing Then _ct.AddButtons(False, Me.AddButton, False)
				If Not frm.DeleteButton Is Nothing Then _ct.AddButtons(True, frm.DeleteButton, True)
			End If
		End Sub
		Private _ct As GridUtilities.GridViewcontext(Of t)
		Public Property CT() As GridUtilities.GridViewcontext(Of t)
			Get
				Return _ct
			End Get
			Set(ByVal value As GridUtilities.GridViewcontext(Of t))
				_ct = value
			End Set
		End Property
		Protected Overridable Function GetDataSource() As IList(Of t)
			Return _svc.GetAll()
		End Function

		Protected Overridable Sub BuildGridLookups(ByVal eb As EditorBuilder, ByVal gv As GridView, ByVal svc As IService(Of t))
			If _svc IsNot Nothing Then
				eb.BuildgridLookups(Of t)(GridView1, _svc)
			End If
		End Sub

		''' <summary>
		''' Lookups and grid defaults are applied before the data source is bound. The add button
		''' caption comes from the Description of a freshly constructed t, which is why t needs New.
		''' </summary>
		Public Overridable Sub Load()
			BuildGridLookups(_eb, GridView1, _svc)
			_eb.SetGridDefaults(Of t)(GridView1, False)
			_frm.BindingSource.DataSource = GetDataSource()
			' GetList casts the bound data source to List(Of t), so GetDataSource must return a
			' List(Of t) for this and for add and delete to work.
			Dim lst As List(Of t) = GetList()
			If lst.Count > 0 Then
				GridView1.FocusedRowHandle = 0
			End If
			SetFocusData()
			Dim obj As t = New t
			Dim disp As IDisplayFieldObject = TryCast(obj, IDisplayFieldObject)
			If disp IsNot Nothing Then
				AddButton.Caption = "Add New " & disp.Description
			End If
			If _frm.Form IsNot Nothing Then
				_frm.Form.ControlBox = False
			End If
		End Sub

		Public Sub GetDataSourceRefresh()
			_frm.BindingSource.DataSource = GetDataSource()
			GridView1.RefreshData()
			SetFocusData()
		End Sub

		Protected Overridable Sub OnLoadOrFocusChange(ByVal obj As t)
		End Sub
		Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
			SetFocusData(e.FocusedRowHandle)
		End Sub

		''' <summary>
		''' A rowindex of -1 means the currently focused row. The delete button is enabled only when
		''' that row yields an object. Captions are rewritten only when no GridViewcontext was
		''' built.
		''' </summary>
		Protected Overridable Sub SetFocusData(Optional ByVal rowindex As Integer = -1)
			Dim item As t = GetfocusObject(rowindex)
			_frm.DeleteButton.Enabled = item IsNot Nothing
			OnLoadOrFocusChange(item)
			If _ct Is Nothing Then
				Dim disp As IDisplayFieldObject = TryCast(item, IDisplayFieldObject)
				If disp IsNot Nothing Then
					_frm.DeleteButton.Caption = "Delete " & disp.DisplayName
					OnCaptionsSet(item, disp.DisplayName)
				Else
					_frm.DeleteButton.Caption = "Delete "
					OnCaptionsSet(item, "")
				End If
			End If

		End Sub
		Protected Overridable Sub OnCaptionsSet(ByVal obj As t, ByVal name As String)
		End Sub
		Public Function GetfocusObject(Optional ByVal rowindex As Integer = -1) As t
			Dim item As t
			If rowindex <> -1 Then
				item = GridView1.GetRow(rowindex)
			Else
				item = GridView1.GetRow(GridView1.FocusedRowHandle)
			End If
			Return item
		End Function
		''' <summary>
		''' AddNewRow is expected to append to the bound list, so the last list element is treated
		''' as the new object and passed to OnAddnew.
		''' </summary>
		Protected Overridable Sub AddButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AddButton.ItemClick
			GridView1.AddNewRow()
			SetFocusData()
			Dim lst As List(Of t) = GetList()
			If lst.Count > 0 Then
				Dim obj As t = lst(lst.Count - 1)
				OnAddnew(obj)
			End If
		End Sub
		Protected Overridable Sub OnAddnew(ByVal obj As t)
		End Sub
		Protected Function GetList() As List(Of t)
			Return _frm.BindingSource.DataSource
		End Function
		Overridable Function AllowDelete(ByVal obj As t) As Utilities.AllowDBDelete
			Return _svc.AllowDelete(obj)
		End Function
		''' <summary>
		''' A delete may need confirmation: when letuserchoose is set, choosing Cancel aborts. A new
		''' object was never stored, so it is only removed from the list without calling the
		''' service.
		''' </summary>
		Private Sub DeleteButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles DeleteButton.ItemClick
			Dim item As t = GetfocusObject()
			Dim adb As Utilities.AllowDBDelete = AllowDelete(item)
			If adb.Allow Then
				If (adb.letuserchoose = True AndAlso MsgBox(adb.Serror, MsgBoxStyle.OkCancel, My.Application.Info.AssemblyName) = MsgBoxResult.Cancel) Then
					Return
				End If
				If Not item.IsNew Then
					_svc.Delete(item)
				End If
				GetList.Remove(item)
				_frm.GridView.RefreshData()
				SetFocusData()
			Else
				MsgBox(adb.Serror, MsgBoxStyle.OkOnly, My.Application.Info.AssemblyName)
			End If
		End Sub
		Protected Overridable Sub SaveObject(ByVal obj As t)
			_svc.SaveObject(obj)
		End Sub
		''' <summary>
		''' Every edited cell saves the whole row object, but only once IsValid is true. Invalid
		''' rows stay in the list unsaved until a later edit makes them valid.
		''' </summary>
		Protected Overridable Sub GridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
			Dim obj As t = GetfocusObject(e.RowHandle)
			If obj IsNot Nothing Then
				If obj.IsValid Then
					SaveObject(obj)
					SetFocusData()
				End If
			End If
		End Sub
		Sub refreshdata()
			GridView1.RefreshData()
		End Sub
		Sub AddObjecttoList(ByVal obj As t)
			GetList.Add(obj)
			GridView1.RefreshData()
		End Sub
		''' <summary>
		''' Registers a fixed list for the lookup of one property. An empty valuemember leaves the
		''' lookup's value member unchanged, as LookupBuilder shows.
		''' </summary>
		Public Sub AddDataBuilders(ByVal sprop As String, ByVal displaymember As String, ByVal lst As IList, Optional ByVal valuemember As String = "")
			_eb.SetLookupBuilder(sprop, New propListData(sprop, displaymember, lst, valuemember))
		End Sub
		Private Class propListData
			Implements EditorBuilder.IListDataBuilder
			Private _sprop As String
			Friend LD As EditorBuilder.ListData = New EditorBuilder.ListData
			Public Sub New(ByVal sprop As String, ByVal displaymember As String, ByVal lst As IList, ByVal valuemember As String)
				_sprop = sprop
				LD.Lst = lst
				LD.DisplayMember = displaymember
				LD.ValueMember = valuemember
			End Sub
			''' <summary>
			''' Returns the stored list only for the property it was registered for, and Nothing for
			''' any other. The type argument t1 is not used.
			''' </summary>
			Public Function BuildListData(Of t1)(ByVal sproperty As String) As EditorBuilder.ListData Implements EditorBuilder.IListDataBuilder.BuildListData
				If sproperty = _sprop Then
					Return LD
				Else
					Return Nothing
				End If
			End Function
		End Class
	End Class
End Namespace
