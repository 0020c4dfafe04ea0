' Builds layout trees for fixed-position "PelnolinEx" frames. EXProtocolMap describes the outer
' frame: start byte, location with machine number, function code, tier, length, a variable body
' and an end byte. TradiesMap takes two fresh frames and gives each body its own colon-delimited
' field layout, so the two maps it returns differ only inside the body. GetMapParentItem is Shared
' and builds a new tree on each call without using the instance or its dictionary.
Imports DAL.OBJ
Imports NMApp

Namespace MappingFromDB.PELNOLIN
''' <summary>
''' This class maps messages to inforce
''' </summary>
''' <remarks></remarks>

    Public Class EXProtocolMap
        Private Shared _inst As EXProtocolMap
        ''' <summary>
        ''' Maps two-letter notification codes, a letter followed by N or F, to notification types.
        ''' It holds the same pairs as NotificationDictionary.
        ''' </summary>
        Private dict As Dictionary(Of String, MessageParts.NotificationTypes)
        Public Shared ReadOnly Property Inst As EXProtocolMap
            Get
                If _inst Is Nothing Then
                    _inst = New EXProtocolMap
                End If
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Dictionary.Add throws on a repeated key, so each code must appear only once.
        ''' </summary>
        Private Sub New()
            dict = New Dictionary(Of String, MessageParts.NotificationTypes)
            dict.Add("aN", MessageParts.NotificationTypes.Accpt)
            dict.Add("aF", MessageParts.NotificationTypes.ARAccptRetFirE)
            dict.Add("vN", MessageParts.NotificationTypes.Void)
            dict.Add("vF", MessageParts.NotificationTypes.ARVoidRetFirE)
            dict.Add("eN", MessageParts.NotificationTypes.Enter)
            dict.Add("eF", MessageParts.NotificationTypes.EnterRetFirE)
            dict.Add("oN", MessageParts.NotificationTypes.Offline)
            dict.Add("oF", MessageParts.NotificationTypes.ARofflineRetFirE)
            dict.Add("rN", MessageParts.NotificationTypes.Recovery)
            dict.Add("rF", MessageParts.NotificationTypes.RecoveryRetFirE)
            dict.Add("lN", MessageParts.NotificationTypes.Low_Battery)
            dict.Add("lF", MessageParts.NotificationTypes.LowbattRetFirE)
        End Sub

        Public Shared Function GetMapParentItem() As MapItem
            ' The parent is locked against editing and uses fixed structure, so its children are
            ' cut out by offset and length.
            Dim parent As New MapItem("PelnolinEx") With {.CanEdit = MessageParts.Editibility.Locked, .DelimitedFixed = MessageParts.MSGStructure.Fixed}

            ' Frame offsets: STX at 0 (1 char), Location at 1–8, function code at 9–10, tier at
            ' 11–12, message length at 13–14, and the body from 15 on.
            parent.AddItem("STX", 0, 1, MessageParts.MessagePartNames.None, MessageParts.Editibility.Maptorecieve)
            Dim pnew = parent.AddItem("Location", 1, 8, MessageParts.MessagePartNames.None, MessageParts.Editibility.Maptorecieve)
            ' Leading spaces are trimmed from Location, and leading zeros from the machine number
            ' inside it.
            pnew.TrimStartChar = MessageParts.TrimCharacters.trimspace
            pnew.AddItem("machineId", 0, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.MachineNumber, MessageParts.Editibility.Maptorecieve).TrimStartChar = MessageParts.TrimCharacters.trimzero
            parent.AddItem("FunctionCodeDispatch", 9, 2, MessageParts.MessagePartNames.Functioncodedispatch, MessageParts.Editibility.Maptorecieve)
            ' Tier and MessageLen drop leading zeros, so a two-digit "05" reads as "5".
            parent.AddItem("Tier", 11, 2, MessageParts.MessagePartNames.Tiername, MessageParts.Editibility.Maptorecieve).TrimStartChar = MessageParts.TrimCharacters.trimzero
            parent.AddItem("MessageLen", 13, 2, MessageParts.MessagePartNames.None, MessageParts.Editibility.Maptorecieve).TrimStartChar = MessageParts.TrimCharacters.trimzero
            ' The body has no fixed length here. TradiesMap later finds it by the name
            ' "IGTMessage" and fills in its fields.
            parent.AddItem("IGTMessage", 15, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.MaptorecieveExtended)
            ' The end byte is placed from the right instead of at a fixed offset, because the body
            ' before it varies in length.
            parent.AddItem("ETX", MessageParts.MapDisplayLengths.length, 1, MessageParts.MessagePartNames.None, MessageParts.Editibility.Maptorecieve).Orientation = MessageParts.Orientation.Right
            Return parent
        End Function

    End Class
End Namespace
Namespace MappingFromDB
Public Class TradiesMap

    ''' <summary>
    ''' Returns one map per body layout, each built on its own PelnolinEx frame. A frame with no
    ''' "IGTMessage" item is left out, so the list can hold fewer than two maps.
    ''' </summary>
    Public Shared Function GetMapList() As List(Of MapItem)
        Dim MapItem_lst As New List(Of MapItem)
        ' Each layout needs its own parent because AddItem changes the tree it is called on.
        ' Reusing one parent would mix the fields of both layouts.
        Dim pparent = PELNOLIN.EXProtocolMap.GetMapParentItem()
        Dim tlay = pparent.FindItem("IGTMessage")
        If tlay IsNot Nothing Then
            ' Expectedlength matches the number of colon-separated fields added below: memid,
            ' memname, tiername, TypeNameNum and Value make 5.
            Const lenMachineID As Integer = 5
            tlay.Expectedlength = lenMachineID
            tlay.DelimitedFixed = MessageParts.MSGStructure.Delimited

            ' Positions in the delimited body count fields, not characters, so a body such as
            ' "memid:memname:tiername:TypeNameNum:Value" fills indexes 0 to 4.
            tlay.Delimiter = MessageParts.Delimiters.Colon
            With tlay
                .AddItem("memid", 0, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.Tradiesmemid, MessageParts.Editibility.Readonly)
                .AddItem("memname", 1, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.Tradiesmemname, MessageParts.Editibility.Readonly)
                .AddItem("tiername", 2, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly)
                Dim typeno = .AddItem("TypeNameNum", 3, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly)
                ' TypeNameNum is cut by character position: its first three characters are the
                ' type id, mapped as the function code. The rest, with leading spaces trimmed, is
                ' the type name, so "001  Win" gives "001" and "Win".
                With typeno
                    .DelimitedFixed = MessageParts.MSGStructure.Fixed
                    .AddItem("TypeId", 0, 3, MessageParts.MessagePartNames.Functioncodedispatch, MessageParts.Editibility.Readonly)
                    .AddItem("TypeName", 3, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly).TrimStartChar = MessageParts.TrimCharacters.trimspace
                End With
                .AddItem("Value", 4, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly)
            End With
            ' Only the parent is listed; the body layout is reached through it.
            MapItem_lst.Add(pparent) 'add the top item
        End If
        pparent = PELNOLIN.EXProtocolMap.GetMapParentItem()
        Dim t2lay = pparent.FindItem("IGTMessage")
        If t2lay IsNot Nothing Then
            ' The second layout has just two fields, TypeNameNum at 0 and Value at 1, hence 2.
            Const lenMachineID As Integer = 2
            t2lay.Expectedlength = lenMachineID
            t2lay.DelimitedFixed = MessageParts.MSGStructure.Delimited

            t2lay.Delimiter = MessageParts.Delimiters.Colon
            With t2lay
                Dim typeno = .AddItem("TypeNameNum", 0, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly)
                With typeno
                    .DelimitedFixed = MessageParts.MSGStructure.Fixed
                    .AddItem("TypeId", 0, 3, MessageParts.MessagePartNames.Functioncodedispatch, MessageParts.Editibility.Readonly)
                    .AddItem("TypeName", 3, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly).TrimStartChar = MessageParts.TrimCharacters.trimspace
                End With
                .AddItem("Value", 1, MessageParts.MapDisplayLengths.length, MessageParts.MessagePartNames.None, MessageParts.Editibility.Readonly)
            End With
            MapItem_lst.Add(pparent) 'add the top item
        End If
        Return MapItem_lst
    End Function
End Class
End Namespace
