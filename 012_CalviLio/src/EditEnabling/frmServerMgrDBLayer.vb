Imports System
Imports System.Collections.Generic
Namespace EditEnabling
    Public Enum EditCheckType
        OnDelete = 1
        OnAdd = 2
        OnEdit = 3
        OnAcknowledge = 3
    End Enum
End Namespace

#Region "FrmCommon"
#Region "Normal List"
Public Interface IListFormBase(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    ReadOnly Property form() As System.Windows.Forms.Form
   
    ReadOnly Property BS() As System.Windows.Forms.BindingSource
    Sub UpdateButtons(ByVal editobject As t, ByVal benable As Boolean)
    Function GetDatasource() As System.Collections.IList
    ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView
    ReadOnly Property BarDelete() As DevExpress.XtraBars.BarButtonItem
    ReadOnly Property BarAdd() As DevExpress.XtraBars.BarButtonItem
    ReadOnly Property ISERV() As CR.Serv.IService(Of t)
    ReadOnly Property EditOnCellChange() As Boolean

End Interface

#End Region

#Region "List And Edit Form"


Public Interface IEditForm(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})

    ReadOnly Property form() As System.Windows.Forms.Form
    Function GetObject() As t

    Sub SetObject(ByVal obj As t)
End Interface
Public Interface IListForm(Of t As {SQLLib.Common.IDbCloneable, GPI.IPK, GPI.IIsValid, New})
    Inherits IListFormBase(Of t)

    ReadOnly Property BarEdit() As DevExpress.XtraBars.BarButtonItem
    
End Interface
#End Region
#End Region
