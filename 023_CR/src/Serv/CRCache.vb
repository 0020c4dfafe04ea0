Imports DORMERIX
Namespace Serv
    Public Interface IGetAllerByName
        Function GetAllByOrderFromObj(ByVal obj As GPI.IDisplayFieldObject) As IList
    End Interface
    Public Interface IGetAllerbyNamewithParent
        Inherits IGetAllerByName
        Function GetAllandParentOrderFromObj(ByVal obj As IDisplayFieldObjwithParent) As IList
    End Interface
    ''' <summary>
    ''' Every service also lists records in display order through the inherited member.
    ''' </summary>
    Public Interface IService(Of t As GPI.IPK)
        Inherits IGetAllerByName
        Function AllowDelete(ByVal obj As t) As Utilities.AllowDBDelete
        Function SaveObject(ByVal obj As t) As Boolean
        Function Delete(ByVal obj As t) As Boolean
        Function GetAll() As List(Of t)
    End Interface
End Namespace
Namespace Reports
    ''' <summary>
    ''' Values are explicit and not contiguous; sorted by value they run Yearly, Monthly, Daily,
    ''' Weekly, Hourly, unlike the declared order.
    ''' </summary>
    Public Enum Periods As Integer
        Yearly = 0
        Monthly = 2
        Daily = 4
        Hourly = 7
        Weekly = 5
    End Enum
End Namespace
