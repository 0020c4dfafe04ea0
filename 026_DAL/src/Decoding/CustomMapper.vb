' Maps the three numbered custom message fields to column names and value mappings loaded from the
' database. One shared CustomMapper is created lazily by Inst, which calls InitRefresh to load
' CustomColName rows into a CustomParts dictionary keyed by custom number. CustomParts turns raw
' custom identifiers into display values and mapping primary keys, and SetCustomInfo attaches it
' to CurrentMessage objects. The mapper also converts between MessagePartNames values and display
' names in both directions and builds part lists for display. _CustomParts stays Nothing until
' InitRefresh runs, so an instance made with New needs InitRefresh before its other members are
' used.
Imports NMApp
Imports CR.KV
Namespace Decoding

Public Class CustomMapper
    Implements NMApp.MessageParts.ICustomMap
    ''' <summary>
    ''' Created on the first read of Inst, and loaded there.
    ''' </summary>
    Private Shared _inst As CustomMapper
    ''' <summary>
    ''' Protected, so a subclass that overrides InitRefresh can fill it.
    ''' </summary>
    Protected _CustomParts As CustomParts
    Public Class CustomParts
        Implements DAL.OBJ.CurrentMessage.ICustomParts
        Private _dict As Dictionary(Of NMApp.MessageParts.CustomNumbers, DAL.OBJ.CustomColName)
        ''' <summary>
        ''' Only the first column per custom number is kept, and later rows with the same number are
        ''' skipped.
        ''' </summary>
        Public Sub New(lst As List(Of DAL.OBJ.CustomColName))
            _dict = New Dictionary(Of NMApp.MessageParts.CustomNumbers, DAL.OBJ.CustomColName)
            For Each cn As DAL.OBJ.CustomColName In lst
                If _dict.ContainsKey(cn.CustomNum) = False Then
                    _dict.Add(cn.CustomNum, cn)
                    'Else we have a problem!
                End If
            Next

        End Sub

        Public Function GetCol(customnum As NMApp.MessageParts.CustomNumbers) As DAL.OBJ.CustomColName
            If _dict.ContainsKey(customnum) Then
                Return _dict.Item(customnum)
            End If
            Return Nothing

        End Function

        Public ReadOnly Property DictValues As Dictionary(Of NMApp.MessageParts.CustomNumbers, DAL.OBJ.CustomColName).ValueCollection
            Get
                Return _dict.Values
            End Get
        End Property
        ''' <summary>
        ''' Falls back to the enum name, so an unconfigured CustomNumbers.two gives "two".
        ''' </summary>
        Public Function GetColname(customnum As NMApp.MessageParts.CustomNumbers) As String
            If _dict.ContainsKey(customnum) Then
                Return _dict.Item(customnum).DisplayName
            End If
            Return customnum.ToString
        End Function

        ''' <summary>
        ''' A linear scan over display names that returns the first match. When nothing matches, it
        ''' returns 0 cast to CustomNumbers.
        ''' </summary>
        Public Function GetCustomNum(colname As String) As NMApp.MessageParts.CustomNumbers
            For Each cn As DAL.OBJ.CustomColName In _dict.Values
                If cn.DisplayName = colname Then
                    Return cn.CustomNum
                End If
            Next
            Return 0
        End Function
        ''' <summary>
        ''' Maps only for columns that are not DisplayValueDirect. A direct column, an unconfigured
        ''' number or an identifier with no matching mapping returns customstr unchanged.
        ''' </summary>
        Public Function GetStringValue(customnum As NMApp.MessageParts.CustomNumbers, customstr As String) As String Implements DAL.OBJ.CurrentMessage.ICustomParts.GetStringValue
            If _dict.ContainsKey(customnum) Then
                Dim colpart As DAL.OBJ.CustomColName = _dict.Item(customnum)
                If colpart.DisplayValueDirect = False Then
                    For Each mapingPart As DAL.OBJ.CustomMapping In colpart.CustomMapping_List
                        If mapingPart.CustomIdentifier = customstr Then
                            Return mapingPart.DisplayValue
                        End If
                    Next
                End If
            End If
            Return customstr
        End Function
        ''' <summary>
        ''' For each of the three slots, stores the primary key of the mapping that matches the
        ''' message's raw value, or -1 when there is none.
        ''' </summary>
        Public Sub SetCustomMappkingpks(cm As DAL.OBJ.CurrentMessage, mb As NMApp.MessageParts.MessageBase)
            'set the MappingPK for each custom mapping
            cm.CustomMapping_ID1 = GetMappingPK(NMApp.MessageParts.CustomNumbers.one, mb.Custom1)
            cm.CustomMapping_ID2 = GetMappingPK(NMApp.MessageParts.CustomNumbers.two, mb.Custom2)
            cm.CustomMapping_ID3 = GetMappingPK(NMApp.MessageParts.CustomNumbers.three, mb.Custom3)
        End Sub
        ''' <summary>
        ''' Uses the same lookup as GetStringValue but returns the mapping's primary key. It gives
        ''' -1 for an unconfigured number, a direct column or an identifier with no match.
        ''' </summary>
        Public Function GetMappingPK(customnum As NMApp.MessageParts.CustomNumbers, Idenditier As String) As Integer
            If _dict.ContainsKey(customnum) Then
                Dim colpart As DAL.OBJ.CustomColName = _dict.Item(customnum)
                If colpart.DisplayValueDirect = False Then
                    For Each mapingPart As DAL.OBJ.CustomMapping In colpart.CustomMapping_List
                        If mapingPart.CustomIdentifier = Idenditier Then
                            Return CInt(mapingPart.PrimaryKey)
                        End If
                    Next
                End If
            End If
            Return -1
        End Function

    End Class
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Only the first access builds and loads the instance, and later accesses return it unchanged.
    ''' </summary>
    Public Shared ReadOnly Property Inst() As CustomMapper
        Get
            If _inst Is Nothing Then
                _inst = New CustomMapper
                _inst.InitRefresh()
            End If
            Return _inst
        End Get
    End Property
    Public ReadOnly Property CParts As DAL.Decoding.CustomMapper.CustomParts
        Get
            Return _CustomParts
        End Get
    End Property
    ''' <summary>
    ''' Reloading builds a new CustomParts from the current database rows instead of changing the
    ''' old one.
    ''' </summary>
    Public Overridable Sub InitRefresh()
        _CustomParts = New CustomParts(DAL.OBJ.CustomColName.DB.GetChildren())
    End Sub
    Public Sub SetCustomInfo(cm As DAL.OBJ.CurrentMessage)
        If cm Is Nothing = False Then
            cm.CustomInfo = _CustomParts
        End If
    End Sub

    ''' <summary>
    ''' Pairs a message part with its configured custom column, or with Nothing for ordinary parts.
    ''' </summary>
    Public Class MessageParts
        Public Sub New(val As NMApp.MessageParts.MessageItemParts)
            msgItemPart = val
            cn = Nothing
        End Sub
        Public Sub New(val As NMApp.MessageParts.MessageItemParts, cn As DAL.OBJ.CustomColName)
            msgItemPart = val
            Me.cn = cn
        End Sub
        Public Property msgItemPart As NMApp.MessageParts.MessageItemParts
        Public Property cn As DAL.OBJ.CustomColName
        ''' <summary>
        ''' Shows the configured display name when a column is attached, and otherwise the enum
        ''' name.
        ''' </summary>
        Public ReadOnly Property ColumnName() As String
            Get
                If cn Is Nothing Then
                    Return msgItemPart.ToString
                End If
                Return cn.DisplayName
            End Get
        End Property
        Public ReadOnly Property FieldName() As String
            Get
                Return msgItemPart.ToString
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Every enum value whose name does not start with "Custom" is listed. A value that does start
    ''' with "Custom" is kept only when the same name parses as a CustomNumbers value and that
    ''' number has a configured column. Otherwise it is dropped.
    ''' </summary>
    Public Function GetMessageParts() As List(Of CustomMapper.MessageParts)
        Dim newlist As New List(Of CustomMapper.MessageParts)
        For Each tvl As NMApp.MessageParts.MessageItemParts In [Enum].GetValues(GetType(NMApp.MessageParts.MessageItemParts))
            If tvl.ToString.StartsWith("Custom") Then
                Dim num As NMApp.MessageParts.CustomNumbers
                Dim bsuc As Boolean = [Enum].TryParse(tvl.ToString, num)
                If bsuc Then
                    Dim cn As DAL.OBJ.CustomColName = _CustomParts.GetCol(num)
                    If cn IsNot Nothing Then
                        newlist.Add(New CustomMapper.MessageParts(tvl, cn))
                    End If
                End If
            Else
                newlist.Add(New CustomMapper.MessageParts(tvl))
            End If
        Next
        Return newlist
    End Function

    ''' <summary>
    ''' Only the three custom string parts are renamed, each to its configured display name or, if
    ''' unconfigured, to its CustomNumbers name. Every other part keeps its enum name.
    ''' </summary>
    Public Function MapEnumToString(mp As NMApp.MessageParts.MessagePartNames) As String Implements NMApp.MessageParts.ICustomMap.MapEnumToString
        Select Case mp
            Case NMApp.MessageParts.MessagePartNames.Custom1_String
                Return _CustomParts.GetColname(NMApp.MessageParts.CustomNumbers.one)
            Case NMApp.MessageParts.MessagePartNames.Custom2_String
                Return _CustomParts.GetColname(NMApp.MessageParts.CustomNumbers.two)
            Case NMApp.MessageParts.MessagePartNames.Custom3_String
                Return _CustomParts.GetColname(NMApp.MessageParts.CustomNumbers.three)
        End Select
        Return mp.ToString()
    End Function
    ''' <summary>
    ''' Display names are checked before enum names, so a display name that equals an enum name
    ''' resolves to the custom part.
    ''' </summary>
    Public Function MapStringToPartName(mpstring As String) As NMApp.MessageParts.MessagePartNames Implements NMApp.MessageParts.ICustomMap.MapStringToPartName
        Dim mp As NMApp.MessageParts.MessagePartNames
        ' A configured display name maps to its custom string part; otherwise the string is
        ' parsed as a MessagePartNames name. If parsing fails, mp keeps its default value of 0.
        For Each cn As DAL.OBJ.CustomColName In _CustomParts.DictValues
            If cn.DisplayName = mpstring Then
                Select Case cn.CustomNum
                    Case NMApp.MessageParts.CustomNumbers.one
                        Return NMApp.MessageParts.MessagePartNames.Custom1_String
                    Case NMApp.MessageParts.CustomNumbers.two
                        Return NMApp.MessageParts.MessagePartNames.Custom2_String
                    Case NMApp.MessageParts.CustomNumbers.three
                        Return NMApp.MessageParts.MessagePartNames.Custom3_String
                End Select
            End If
        Next
        [Enum].TryParse(mpstring, mp)
        Return mp

    End Function

    ''' <summary>
    ''' Lists every MessagePartNames name first, then each configured display name, in dictionary
    ''' order.
    ''' </summary>
    Public Function GetmapPartnameStringWrappers() As List(Of KeyValueStrings)
        Dim lst As New List(Of KeyValueStrings)
        Dim vl As KeyValueStrings
        For Each tvl As NMApp.MessageParts.MessagePartNames In [Enum].GetValues(GetType(NMApp.MessageParts.MessagePartNames))
            vl = New KeyValueStrings(tvl.ToString)
            lst.Add(vl)
        Next
        Dim ct As Int32 = 0
        For Each cparts As DAL.OBJ.CustomColName In _CustomParts.DictValues
            With cparts
                lst.Add(New KeyValueStrings(cparts.DisplayName))
            End With
            ct += 1
        Next
        Return lst
    End Function

End Class
End Namespace
