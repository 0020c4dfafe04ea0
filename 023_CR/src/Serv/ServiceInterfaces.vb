' Declares the contracts that service classes implement to list, order, load, save and delete
' records whose types implement GPI.IPK, plus a reporting period enumeration; IService extends
' IGetAllerByName, so every service must also supply the ordered list lookup.
Imports DORMERIX
Namespace Serv
    Public Interface IGetAllerByName
        Function GetAllByOrderFromObj(ByVal obj As GPI.IDisplayFieldObject) As IList
    End Interface
    Public Interface IGetAllerbyNamewithParent
        Inherits IGetAllerByName
        ''' <summary>
        ''' Implementers must also provide the inherited GetAllByOrderFromObj, because this
        ''' interface extends IGetAllerByName.
        ''' </summary>
        Function GetAllandParentOrderFromObj(ByVal obj As IDisplayFieldObjwithParent) As IList
    End Interface
    Public Interface IService(Of t As GPI.IPK)
        Inherits IGetAllerByName
        Function AllowDelete(ByVal obj As t) As Utilities.AllowDBDelete
        Function SaveObject(ByVal obj As t) As Boolean
        Function Delete(ByVal obj As t) As Boolean
        Function GetAll() As List(Of t)
        ''' <summary>
        ''' The key is an Integer, so each implementer must resolve t from an integer primary key.
        ''' </summary>
        Function GetOneByPk(ByVal pk As Integer) As t
        ''' <summary>
        ''' The SaveObject...Propert* members save only the named properties of obj.
        ''' </summary>
        Function SaveObjectOneProperty(ByVal obj As t, ByVal sprop As String) As Boolean
        Function SaveObjectTwoProperties(ByVal obj As t, ByVal sprop1 As String, ByVal sprop2 As String) As Boolean
        Function SaveObjectThreeProperties(ByVal obj As GPI.IPK, ByVal sprop1 As String, ByVal sprop2 As String, ByVal sprop3 As String) As Boolean
        Function SaveObjectFourProperties(ByVal obj As GPI.IPK, ByVal sprop1 As String, ByVal sprop2 As String, ByVal sprop3 As String, ByVal sprop4 As String) As Boolean
        Function SaveObjectExcludingOneProperty(ByVal obj As t, ByVal exsprop As String) As Boolean
        Function SaveObjectWithPropertyList(ByVal obj As t, ByVal lstprop As IEnumerable(Of String)) As Boolean
    End Interface
End Namespace
Namespace Reports
    ''' <summary>
    ''' Values are explicit and not sequential: Weekly is 5 but declared after Hourly's 7, so code
    ''' should rely on member names or these exact numbers, never declaration position.
    ''' </summary>
    Public Enum Periods As Integer
        Yearly = 0
        Monthly = 2
        Daily = 4
        Hourly = 7
        Weekly = 5
    End Enum
End Namespace
