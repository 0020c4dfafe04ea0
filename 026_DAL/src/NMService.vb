' Serves as the generic base for the data services, layered on SQLLib's SQLService. It registers
' the NMDAL2 assembly's classes on construction. It takes its connection from Registry unless a
' subclass overrides GetDBInfo or a caller swaps the connection with ReplaceConnection. It permits
' every delete and supplies ordered listings for IGetAllerbyNamewithParent.
Imports SQLLib
Imports DAL.ArchOld.ArchivedData.Base
Imports DAL.ArchOld.Objects.NM
Imports DAL.ArchOld.Objects.Archived
Imports DAL.ArchOld.Objects.SqlDirect
Imports NMApp
Imports System.ComponentModel.DataAnnotations
Public Class NMService(Of t As {New, SqlObject})
    Inherits SQLLib.Serv.SQLService(Of t)
    Implements CR.Serv.IGetAllerbyNamewithParent

    Sub New()
        ' Runs for every service instance, including each singleton subclass on first use.
        InitOld.TWMHolder.Inst.InitAssemblyClasses("NMDAL2")
    End Sub
    Public Overrides Sub RefreshConnectionSettings()
        MyBase._conStringHolder.Init(New Registry)
    End Sub

    Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
        Dim cd As New Registry
        cd.ReadAll()
        Return cd
    End Function
    Public Overrides Function AllowDelete(obj As t) As DORMERIX.Utilities.AllowDBDelete
        ' Returns a fresh default AllowDBDelete whatever obj is, so no object-specific delete
        ' check is made.
        Return New DORMERIX.Utilities.AllowDBDelete
    End Function
    Public Sub ReplaceConnection(ByVal cd As GPI.Connections.IDBConnect)
        ' Re-initialises the connection holder, so later queries on this instance go to cd.
        Me._conStringHolder.Init(cd)
    End Sub

    Public Overridable Function GetAllHT() As Hashtable
        Dim pr = Me.GetNewJoin
        Return MyBase.GetHashTableFromQuery(pr.GetMe)
    End Function

    ''' <summary>
    ''' The ordered listing that IGetAllerbyNamewithParent inherits, as SQLService gives it.
    ''' </summary>
    Public Overloads Function GetAllByOrderFromObj(obj As GPI.IDisplayFieldObject) As IList Implements CR.Serv.IGetAllerbyNamewithParent.GetAllByOrderFromObj
        Return MyBase.GetAllByOrderFromObj(obj)
    End Function
    Function GetAllandParentOrderFromObj(ByVal obj As CR.IDisplayFieldObjwithParent) As IList Implements CR.Serv.IGetAllerbyNamewithParent.GetAllandParentOrderFromObj
        ' obj must be a SqlObject for this cast; its own SqlData becomes the query, inner-joined
        ' to the parent property and sorted by the display field.
        Dim jn = CType(obj, SqlObject).SqlData
        jn.InnerJoin(obj.ParentProperty)
        jn.OrderAscending(obj.DisplayField)
        Return GetListFromQuery(jn.GetMe)
    End Function

End Class
