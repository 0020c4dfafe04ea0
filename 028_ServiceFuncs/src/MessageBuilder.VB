Imports NMApp.MessageParts
Imports DAL.OBJ

Public Class MessageBuilder
    Implements DAL.Interfaces.IMessageBuilder

#Region "FIELDS"

    Private Shared _inst As MessageBuilder
    Private _di As DefaultItems = New DefaultItems()
    Private _ni As NotItems = New NotItems()
    Private _CustomMapper As DAL.Decoding.CustomMapper = DAL.Decoding.CustomMapper.Inst
#End Region

#Region "Sub New"

#End Region

#Region "PROPERTIES"

    Public Shared ReadOnly Property Inst As MessageBuilder
        Get
            If _inst Is Nothing Then _inst = New MessageBuilder
            Return _inst
        End Get

    End Property
#End Region

#Region "PUBLIC & FRIEND FUNCTIONS"

    Public Sub Initrefresh(logger As DebugSettings.IDebugWriter, Optional brefreshcustomMapper As Boolean = True)

        _di.InitRefresh(logger)
        _ni.InitRefresh(logger)
    End Sub
    Private Sub Addvalue(dictresult As Dictionary(Of MessageItemParts, IMParts), dict As Dictionary(Of MessageItemParts, MessageItem), mip As MessageItemParts, value As String)
        If dict.ContainsKey(mip) Then
            Dim imp As IMParts = New MIValue(dict(mip), value, mip)
            dictresult.Add(mip, imp)

        End If


    End Sub
    Public Function Buildmessage(cm As CurrentMessage, ByRef dictres As Dictionary(Of MessageItemParts, IMParts)) As String Implements DAL.Interfaces.IMessageBuilder.Buildmessage
        '  Get a sorted list of the message parts with values
        Dim lst As List(Of MIValue) = New List(Of MIValue)
        For Each mp As MIValue In dictres.Values
            lst.Add(mp)

        Next
        lst.Sort()


        ' put the message 
        Dim smsg, bit As String
        smsg = ""
        Dim i As Integer = 0
        For Each mip As MIValue In lst
            'no lenght limit
            bit = mip.Prefixvalue

            If i = 0 Then
                smsg = bit
            Else
                smsg += " " & bit
            End If

            i += 1
        Next
        Return smsg

    End Function

    Public Function GetDictionary(cm As CurrentMessage) As Dictionary(Of MessageItemParts, IMParts) Implements DAL.Interfaces.IMessageBuilder.GetDictionary
        Dim dictres As Dictionary(Of MessageItemParts, IMParts) = New Dictionary(Of MessageItemParts, IMParts)
        Dim liMIValues As List(Of MIValue) = New List(Of MIValue)

        Dim dict As Dictionary(Of MessageItemParts, MessageItem) = _ni.getDict(cm)

        If dict Is Nothing Then dict = _di.getDict(cm)
        If dict Is Nothing Then Return Nothing


        Addvalue(dictres, dict, MessageItemParts.Machine_Id, cm.MsgMachineId)
        Addvalue(dictres, dict, MessageItemParts.Notify_Event_Name, cm.NotifyEventName)
        Addvalue(dictres, dict, MessageItemParts.Sequence_Name, cm.SequenceName)
        Addvalue(dictres, dict, MessageItemParts.Tier_Name, cm.MemberGroupName)
        Addvalue(dictres, dict, MessageItemParts.Member_Name, cm.MemberName)
        Addvalue(dictres, dict, MessageItemParts.Product_Name, cm.ProductName)
        Addvalue(dictres, dict, MessageItemParts.Zone_Name, cm.ZoneName)
        Addvalue(dictres, dict, MessageItemParts.MemberID, cm.Memberid)
        Addvalue(dictres, dict, MessageItemParts.NotificationIdentifier, cm.NotIdentifier)
        Addvalue(dictres, dict, MessageItemParts.DPR, cm.DPR)
        Addvalue(dictres, dict, MessageItemParts.DirectTarget, cm.DirectTarget)
        Addvalue(dictres, dict, MessageItemParts.DirectMessage, cm.DirectMessage)
        Addvalue(dictres, dict, MessageItemParts.CancelMachineId, cm.CancelLocation)

        _CustomMapper.SetCustomInfo(cm)
        If cm.Custom1 <> "" Then Addvalue(dictres, dict, MessageItemParts.Custom1, cm.Custom1)
        If cm.Custom2 <> "" Then Addvalue(dictres, dict, MessageItemParts.Custom2, cm.Custom2)
        If cm.Custom3 <> "" Then Addvalue(dictres, dict, MessageItemParts.Custom3, cm.Custom3)


        Return dictres
    End Function
#End Region

#Region "CLasses"
    Private Class DefaultItems
        Inherits MessageitemGetter

        Private _lst As List(Of MessageItem) = New List(Of MessageItem)
        Private _dict As Dictionary(Of MessageItemParts, MessageItem) = New Dictionary(Of MessageItemParts, MessageItem)
        Protected Overrides Sub Addvalue(dictresult As Dictionary(Of MessageItemParts, IMParts), mip As MessageItemParts, value As String)
            If _dict.ContainsKey(mip) Then
                Dim imp As IMParts = New MIValue(_dict(mip), value, mip)
                dictresult.Add(mip, imp)

            End If


        End Sub
        Friend Overrides Sub InitRefresh(logger As DebugSettings.IDebugWriter)
            _lst.Clear()
            _dict.Clear()
            Dim tlst As List(Of MessageItem) = MessageItem.DB.GetMessageItemsNoParents
            Dim i As Integer = 0
            For Each ma In tlst
                _lst.Add(ma)
                If _dict.ContainsKey(ma.MessageItemName) = False Then
                    _dict.Add(ma.MessageItemName, ma)
                Else
                    If logger IsNot Nothing Then DF.DebugWrite("message item on dictionary twice  " & ma.MessageItemName.ToString)
                End If
                i += 1
            Next


        End Sub
        Public Overrides Function getDict(cm As CurrentMessage) As Dictionary(Of MessageItemParts, MessageItem)
            Return _dict
        End Function
        Public Overrides Function Getmi(cm As CurrentMessage, mp As MessageItemParts) As MessageItem
            Dim mitem As MessageItem

            If _dict.ContainsKey(mp) Then mitem = _dict(mp) Else mitem = Nothing
            Return mitem
        End Function

        Friend Overrides Function Getlist(cm As CurrentMessage) As List(Of MessageItem)
            _lst.Sort()
            Return _lst
        End Function



    End Class 'DefaultItems

    Private Class NotItems
        Inherits MessageitemGetter
        Private _dd As DORMERIX.Dicts.HTDict(Of Integer, MessageItemParts, MessageItem) = New DORMERIX.Dicts.HTDict(Of Integer, MessageItemParts, MessageItem)
        Private _dl As Dictionary(Of Integer, List(Of MessageItem)) = New Dictionary(Of Integer, List(Of MessageItem))
        Protected Overrides Sub Addvalue(dictresult As Dictionary(Of MessageItemParts, IMParts), mip As MessageItemParts, value As String)

        End Sub
        Friend Overrides Sub InitRefresh(logger As DebugSettings.IDebugWriter)

            _dd.Clear()
            _dl.Clear()
            Dim tlst As List(Of MessageItem) = MessageItem.DB.GetMessageItemswithParents
            Dim notpk As Integer

            For Each ma In tlst
                With ma
                    If .NotifyEvent_Parent IsNot Nothing Then
                        notpk = .NotifyEvent_Parent.PrimaryKey
                        If _dd.ContainsKey(notpk, .MessageItemName) = False Then
                            _dd.Add(notpk, ma.MessageItemName, ma)
                            DORMERIX.Dicts.DOL.Add(_dl, notpk, ma)
                        Else
                            If logger IsNot Nothing Then DF.DebugWrite("" & ma.MessageItemName & " " & ma.NotifyEvent_Parent.NotName & "  in dictionary twice")
                        End If
                    End If
                End With

            Next


        End Sub
        Public Overrides Function getDict(cm As CurrentMessage) As Dictionary(Of MessageItemParts, MessageItem)
            Dim dres As Dictionary(Of MessageItemParts, MessageItem) = Nothing
            _dd.TryGetDict(cm.NotifyEventPK, dres)
            Return dres
        End Function

        Public Overrides Function Getmi(cm As CurrentMessage, mp As MessageItemParts) As MessageItem
            Dim mifound, mustfind As MessageItem

            If cm.NotifyEvent_Parent Is Nothing Then
                mifound = Nothing
            Else
                _dd.TryGetValue(cm.NotifyEvent_Parent.PrimaryKey, mp, mustfind)
                mifound = mustfind
            End If
            Return mifound
        End Function

        Friend Overrides Function Getlist(cm As CurrentMessage) As List(Of MessageItem)
            Dim lst As List(Of MessageItem) = Nothing
            _dl.TryGetValue(cm.NotifyEventPK, lst)
            If lst IsNot Nothing Then lst.Sort()
            Return lst
        End Function



    End Class 'NotItems

    'can be  all parts, a list of messageitems sorted by partid
    Private MustInherit Class MessageitemGetter

        Public MustOverride Function Getmi(cm As CurrentMessage, mp As MessageItemParts) As MessageItem

        Friend MustOverride Sub InitRefresh(logger As DebugSettings.IDebugWriter)

        Friend MustOverride Function Getlist(cm As CurrentMessage) As List(Of MessageItem)
        Public MustOverride Function getDict(cm As CurrentMessage) As Dictionary(Of MessageItemParts, MessageItem)
        Protected MustOverride Sub Addvalue(dictresult As Dictionary(Of MessageItemParts, IMParts), ByVal mip As MessageItemParts, value As String)
    End Class 'MessageitemGetter
    Public Class MIValue
        Implements IComparable(Of MIValue), IMParts

        Public mi As MessageItem

        Sub New(mi As MessageItem, cmvalue As String, mip As MessageItemParts)
            Me.mi = mi
            Me.CMValue = cmvalue
            _mip = mip
        End Sub 'New
        Public Function CompareTo(other As MIValue) As Integer Implements IComparable(Of MIValue).CompareTo

            If mi.PartIndex > other.mi.PartIndex Then
                Return 1
            ElseIf mi.PartIndex = other.mi.PartIndex Then
                Return 0
            Else
                Return -1
            End If

        End Function
        Private Function GetMachine() As String
            If IsNumeric(CMValue) Then
                If CMValue <> "" Then
                    Return mi.Prefix & " " & CMValue
                Else
                    Return ""
                End If
            Else
                Return ""
            End If
        End Function
        Public ReadOnly Property Prefixvalue As String
            Get
                If mi.Prefix = "" Then Return CMValue
                If _mip = MessageItemParts.Machine_Id Then
                    Return GetMachine()
                End If
                If CMValue <> "" Then Return mi.Prefix & CMValue
                Return ""

            End Get
        End Property

        Public Property CMValue As String Implements IMParts.CMValue

        Private _mip As MessageItemParts
        Public Property MIP As MessageItemParts Implements IMParts.MIP
            Get
                Return _mip
            End Get
            Set(value As MessageItemParts)
                _mip = value
            End Set
        End Property
    End Class 'MIValue
#End Region

End Class
