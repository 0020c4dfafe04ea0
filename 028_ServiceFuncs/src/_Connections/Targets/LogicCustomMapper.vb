Imports NMApp.MessageParts

Namespace _Connections.Targets
    ''' <summary>
    ''' The web output's mapper: the call's message parts as one JSON object, each under its column
    ''' name (a configured custom column's display name, otherwise the part's name), the values as
    ''' MessageBuilder gives them.
    ''' </summary>
    Public Class LogicCustomMapper
        Inherits DAL.Decoding.CustomMapper

        Private _nmcon As DAL.OBJ.NMConnection

        Public Sub New(nmcon As DAL.OBJ.NMConnection)
            _nmcon = nmcon
            InitRefresh()
        End Sub

        Public Function GetJsonSendstring(cm As DAL.OBJ.CurrentMessage) As String
            Dim jo As New Newtonsoft.Json.Linq.JObject
            If cm Is Nothing Then Return jo.ToString(Newtonsoft.Json.Formatting.None)
            Dim dict = MessageBuilder.Inst.GetDictionary(cm)
            For Each mp In GetMessageParts()
                Dim part As IMParts = Nothing
                If dict IsNot Nothing AndAlso dict.TryGetValue(mp.msgItemPart, part) AndAlso part IsNot Nothing Then
                    jo(mp.ColumnName) = part.CMValue
                End If
            Next
            Return jo.ToString(Newtonsoft.Json.Formatting.None)
        End Function
    End Class
End Namespace
