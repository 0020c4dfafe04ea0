' Describes the layout of one message format as a MapItem tree, and maps two-letter notification
' codes to NotificationTypes values. A single shared instance owns the code table and builds it
' once. GetMapParentItem is Shared and does not touch that table: each call builds a new tree with
' fixed-width header fields, a variable body and a closing ETX field.
Imports NMApp.MessageParts
Imports DAL.OBJ

Namespace MappingFromDB.PELNOLIN
    Public Class EXProtocolMap
        ''' <summary>
        ''' Created on the first read of Inst and reused after that; the private constructor leaves
        ''' Inst as the only way to get an instance.
        ''' </summary>
        Private Shared _inst As EXProtocolMap
        Private dict As Dictionary(Of String, NotificationTypes)
        Public Shared ReadOnly Property Inst As EXProtocolMap
            Get
                If (_inst Is Nothing) Then
                    _inst = New EXProtocolMap
                End If
                Return _inst
            End Get
        End Property
        Private Sub New()
            dict = New Dictionary(Of String, NotificationTypes)
            ' Each key is a lowercase letter followed by N or F. The F form maps to the matching
            ' _Failed member, so "vF" gives VNotification_Failed while "vN" gives VNotification.
            dict.Add("aN", NotificationTypes.ANotification)
            dict.Add("aF", NotificationTypes.ANotification_Failed)
            dict.Add("vN", NotificationTypes.VNotification)
            dict.Add("vF", NotificationTypes.VNotification_Failed)
            dict.Add("eN", NotificationTypes.ENotification)
            dict.Add("eF", NotificationTypes.ENotification_Failed)
            dict.Add("oN", NotificationTypes.ONotification)
            dict.Add("oF", NotificationTypes.ONotification_Failed)
            dict.Add("rN", NotificationTypes.RNotification)
            dict.Add("rF", NotificationTypes.RNotification_Failed)
            dict.Add("lN", NotificationTypes.LNotification)
            dict.Add("lF", NotificationTypes.LNotification_Failed)
        End Sub
        ''' <summary>
        ''' Returns a new tree on every call, so callers such as TradiesMap can add children to its
        ''' IGTMessage item without changing other trees.
        ''' </summary>
        Public Shared Function GetMapParentItem() As MapItem
            Dim miParent = New MapItem("PelnolinEx") With {.CanEdit = Editibility.All, .DelimitedFixed = MSGStructure.Tokenized}
            ' The numeric arguments chain together: each start is the previous start plus its
            ' width (0+1=1, 1+8=9, 9+2=11, 11+2=13, 13+2=15), so IGTMessage begins where
            ' MessageLen ends.
            Dim miSTX = miParent.AddItem("STX", 0, 1)
            Dim miLocation = miParent.AddItem("Location", 1, 8, , )
            miLocation.TrimStartChar = TrimCharacters.Space
            ' Child of Location, so it reads within the 8 characters already taken for Location,
            ' after the leading spaces are trimmed; leading zeros are then trimmed from the id.
            Dim miMachine = miLocation.AddItem("machineId", 0, -1, MessagePartNames.locationid)
            miMachine.TrimStartChar = TrimCharacters.Zero
            Dim miFuncDispatch = miParent.AddItem("FunctionCodeDispatch", 9, 2, MessagePartNames.notificationtype)
            Dim miTier = miParent.AddItem("Tier", 11, 2, MessagePartNames.MemberTierid, )
            miTier.TrimStartChar = TrimCharacters.Zero
            Dim miMessagelen = miParent.AddItem("MessageLen", 13, 2)
            miMessagelen.TrimStartChar = TrimCharacters.Zero
            Dim miIGT = miParent.AddItem("IGTMessage", 15, -1, , Editibility.Fixed)
            Dim miETX = miParent.AddItem("ETX", -1, 1)
            ' ETX is given -1 as its start and is anchored to the bottom, so it is located from
            ' the end of the message rather than by offset.
            miETX.Orientation = Orientation.bottom
            Return miParent
        End Function

    End Class


End Namespace
