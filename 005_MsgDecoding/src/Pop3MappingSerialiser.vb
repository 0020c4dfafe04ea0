' Writes the mapping trees of every Pop3 client connection to one XML file, and reads them back.
' Both the writer and the reader first check the registry and do nothing on the main client. The
' file is Pop3Mapping.xml in the registry's data folder, and a single shared instance is reached
' through Inst.
Imports DAL.OBJ

Public Class Pop3MappingSerialiser
    Private Shared _inst As Pop3MappingSerialiser
    Public Shared ReadOnly Property Inst As Pop3MappingSerialiser
        Get
            If (_inst Is Nothing) Then
                _inst = New Pop3MappingSerialiser
            End If
            Return _inst
        End Get
    End Property
    Const FILE_Name = "Pop3Mapping.xml"
    Private Function GetFilePath(reg As NMApp.Registry) As String
        Return reg.DataFilePath + "\" + FILE_Name
    End Function
    ''' <summary>
    ''' Gathers the item hierarchies of all Pop3client connections into one list and writes them in
    ''' one call. Only the write is inside the Try: an exception there is turned into its message in
    ''' serr, while errors while loading connections reach the caller.
    ''' </summary>
    Public Sub Serialise(ByRef serr As String)
        Dim reg As New NMApp.Registry
        If reg.IsMainAppClient Then
            Return
        End If
        Dim lstCons As List(Of NMConnection) = NMConnection.DB.GetConnectionsByType(NMApp.ConnectionType.Pop3client)

        Dim intCount As Integer = 0

        Dim lstMItems As New List(Of MapItem)
        For Each ncon In lstCons
            Dim lst = MapItem.DB.GetHeirachyMapItemsforConnection(ncon)
            For Each mi In lst
                lstMItems.Add(mi)
            Next
            intCount += 1
        Next
        Try
            MapItem.Serialise(lstMItems, GetFilePath(reg), serr)

        Catch ex As Exception
            serr = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Returns Nothing on the main client. Otherwise returns whatever MapItem.Deserialise gives,
    ''' and any error text it reports is written to the debug log rather than thrown.
    ''' </summary>
    Public Function Deserialise() As List(Of MapItem)
        Dim reg As New NMApp.Registry
        If reg.IsMainAppClient Then
            Return Nothing
        End If
        Dim filepath = GetFilePath(reg)

        Dim serr As String = ""
        Dim res = MapItem.Deserialise(filepath, serr)
        If serr <> "" Then
            ADebug.DebugBase.Current?.DebugWrite(serr)
        End If
        Return res
    End Function

End Class
