Imports System
Imports System.Collections.Generic
Namespace EditEnabling
    ''' <summary>
    ''' CheckOnEdit is declared as OnEdit, so both names hold 3 and compare equal; the numbers are
    ''' not in declaration order, with OnAcknowledge at 6 after Show 4 and NeedsCurrent 5.
    ''' </summary>
    Public Enum EditCheckType
        OnDelete = 1
        OnAdd = 2
        OnEdit = 3
        OnAcknowledge = 6
        CheckOnEdit = OnEdit
        Show = 4
        NeedsCurrent = 5
    End Enum
End Namespace

#Region "FrmCommon"
#Region "Normal List"
''' <summary>
''' Gives the WinForms form behind a list or edit screen; IFormControl and IEditForm both build on
''' it.
''' </summary>
Public Interface IForm
    ReadOnly Property form() As System.Windows.Forms.Form
End Interface
''' <summary>The list form's own form: IForm under the name the list forms implement.</summary>
Public Interface IFormControl
    Inherits IForm
End Interface
''' <summary>
''' The type parameter t appears in no member here; it only ties the binding source to the record
''' type the list shows.
''' </summary>
Public Interface IBindingSource(Of t)
    ReadOnly Property BS() As System.Windows.Forms.BindingSource
End Interface
Public Interface IGetDataSource
    Function GetDatasource() As System.Collections.IList
End Interface
''' <summary>
''' As with IBindingSource, t only links the DevExpress grid view to the list's record type.
''' </summary>
Public Interface IGridView(Of t)
    ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView
End Interface
''' <summary>
''' editobject is the record the buttons are judged against; benable carries the enable state for
''' them.
''' </summary>
Public Interface IGridUIEvents(Of t)
    Sub UpdateButtons(ByVal editobject As t, ByVal benable As Boolean)
End Interface
Public Interface IListFormOptions(Of t)
    ReadOnly Property EditOnCellChange() As Boolean
End Interface
''' <summary>What ListFormFuncBase reads from a list form, the Add and Delete buttons aside.</summary>
Public Interface IListFormFunction(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    Inherits IFormControl, IBindingSource(Of t), IGetDataSource, IGridView(Of t), IGridUIEvents(Of t), IListFormOptions(Of t)
    ''' <summary>
    ''' The data service for t; the constraints on t (cloneable, with primary key, validity check
    ''' and a parameterless constructor) are those this service and the edit forms need.
    ''' </summary>
    ReadOnly Property ISERV() As CR.Serv.IService(Of t)
End Interface
''' <summary>
''' Adds the Add and Delete bar buttons to everything IListFormFunction already exposes.
''' </summary>
Public Interface IListFormBase(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    Inherits IListFormFunction(Of t)
    ReadOnly Property BarDelete() As DevExpress.XtraBars.BarButtonItem
    ReadOnly Property BarAdd() As DevExpress.XtraBars.BarButtonItem

End Interface

#End Region

#Region "List And Edit Form"


''' <summary>
''' SetObject hands the record to the dialog and GetObject reads back the record it edits, with the
''' same constraints on t as the list forms.
''' </summary>
Public Interface IEditForm(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    Inherits IForm

    Function GetObject() As t

    Sub SetObject(ByVal obj As t)
End Interface
''' <summary>
''' The full list form: the base list members plus an Edit bar button.
''' </summary>
Public Interface IListForm(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    Inherits IListFormBase(Of t)

    ReadOnly Property BarEdit() As DevExpress.XtraBars.BarButtonItem
    
End Interface
#End Region
#End Region
''' <summary>A form that says whether its Load has finished (the report forms' check-list handlers read it).</summary>
Public Interface IFormWithLoad
    Property IsLoaded() As Boolean
End Interface
