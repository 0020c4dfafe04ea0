' Builds the two known layouts for the body of the message format and returns them as a list of
' complete parent trees. Each layout starts from a fresh EXProtocolMap tree, finds its IGTMessage
' item and turns it into a colon-separated item with fixed children. The TypeNameNum field in both
' layouts is split again by position into a 3-character type id and a name. The two layouts differ
' only in how many colon fields come before and after that pair.
Imports DAL.OBJ
Imports NMApp.MessageParts

Namespace MappingFromDB
Public Class TradiesMap

    ''' <summary>
    ''' If IGTMessage is not found in a tree, that layout is skipped, so the list can hold zero, one
    ''' or two trees.
    ''' </summary>
    Public Shared Function GetMapList() As List(Of MapItem)
        Dim res = New List(Of MapItem)
        'memid:memname:Tiername:TypeNameNum:Type_Value:...
        Dim miparent = PELNOLIN.EXProtocolMap.GetMapParentItem
        Dim miIGT = miparent.FindItem("IGTMessage")
        If miIGT IsNot Nothing Then
            ' Set to 5 to match the five colon fields added below, at indexes 0 to 4.
            miIGT.Expectedlength = 5
            miIGT.DelimitedFixed = MSGStructure.CommaDelimited
            miIGT.Delimiter = Delimiters.Colon
            With miIGT
                .AddItem("memid", 0, -1, MessagePartNames.Memberid, Editibility.None)
                .AddItem("memname", 1, -1, MessagePartNames.MemberName, Editibility.None)
                .AddItem("tiername", 2, -1, , Editibility.None)
                ' The third argument is a field index, not an offset; this field is then cut again
                ' by position into TypeId (the first 3 characters) and TypeName (the rest, with
                ' leading spaces trimmed).
                Dim miTypeNum = .AddItem("TypeNameNum", 3, -1, , Editibility.None)
                miTypeNum.DelimitedFixed = MSGStructure.Tokenized
                miTypeNum.AddItem("TypeId", 0, 3, MessagePartNames.notificationtype, Editibility.None)
                miTypeNum.AddItem("TypeName", 3, -1, , Editibility.None).TrimStartChar = TrimCharacters.Space
                .AddItem("Value", 4, -1, , Editibility.None)
            End With
            res.Add(miparent)
        End If
        'every two values contain TypeNumber and type value
        'typeID:typeName:Value:...
        miparent = PELNOLIN.EXProtocolMap.GetMapParentItem
        Dim miIGT2 = miparent.FindItem("IGTMessage")
        If miIGT2 IsNot Nothing Then
            ' Two fields per layout here: TypeNameNum at index 0 and Value at index 1.
            miIGT2.Expectedlength = 2
            miIGT2.DelimitedFixed = MSGStructure.CommaDelimited
            miIGT2.Delimiter = Delimiters.Colon
            With miIGT2
                Dim miTypeNum = .AddItem("TypeNameNum", 0, -1, , Editibility.None)
                miTypeNum.DelimitedFixed = MSGStructure.Tokenized
                miTypeNum.AddItem("TypeId", 0, 3, MessagePartNames.notificationtype, Editibility.None)
                miTypeNum.AddItem("TypeName", 3, -1, , Editibility.None).TrimStartChar = TrimCharacters.Space
                .AddItem("Value", 1, -1, , Editibility.None)
            End With
            res.Add(miparent)
        End If
        Return res
    End Function
    Public Sub New()

    End Sub

End Class
End Namespace
