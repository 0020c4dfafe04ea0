' Receives messages from a source connection singly, as a list or as a data row. It also holds the
' filter, plus startup, list-change and file-progress callbacks.
Imports DAL.OBJ

Namespace LogicServiceFuncs


    Public Interface IServiceFunctions
        Sub AddMessages(ByVal lst As List(Of String), con As IMessageSourceCon)
        Sub AddMessage(msg As String, con As IMessageSourceCon)
        Sub AddDataRow(dr As DataRow, con As IMessageSourceCon)
        Property Filter As IFilter
        Sub OnListChange()
        Sub StartupComplete()
        Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long)
    End Interface
End Namespace
