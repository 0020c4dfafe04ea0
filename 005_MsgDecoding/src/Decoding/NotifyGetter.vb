' Lookup caches that DecoderBase uses to resolve identifiers found in decoded messages into
' database records: notify events, member groups and products. DecoderBase creates each cache in
' Init and fills it again on every Refresh by clearing it and reloading from the database. Each
' lookup returns Nothing for an unknown or missing identifier instead of throwing.
Imports DAL
Imports DAL.OBJ

Namespace Decoding

    Public Class NotifyGetter

        Private _parent As DecoderBase
        Private _dictIdent As New Dictionary(Of String, NotifyEvent)
        ''' <summary>
        ''' Exposed to DecoderBase as NotifyDictpk so events can be found by primary key as well as
        ''' by identifier.
        ''' </summary>
        Friend DictPk As New Dictionary(Of Integer, NotifyEvent)
        ''' <summary>
        ''' Never reset by Build, so a repeated identifier is logged at most once for the life of
        ''' the getter.
        ''' </summary>
        Private _dualLogged As Boolean

        Public Sub New(parent As DecoderBase)
            _parent = parent
        End Sub

        ''' <summary>
        ''' Only the events incoming messages raise (type Server, which the notify event form gives
        ''' every event it saves) can be found by identifier, but every event goes into the
        ''' primary-key map. When a key repeats, the first event read is kept.
        ''' </summary>
        Friend Sub Build()
            DictPk.Clear()
            _dictIdent.Clear()
            For Each nne In NotifyEvent.DB.GetNotificationListForService
                If nne.EventType = NMApp.service.EventTypes.Server Then
                    If Not _dictIdent.ContainsKey(nne.Identifier) Then
                        _dictIdent.Add(nne.Identifier, nne)
                    ElseIf nne.Identifier <> "" Then
                        If Not _dualLogged Then
                            _dualLogged = True
                            ADebug.DebugBase.Current?.DebugWrite("dual notification identifier")
                        End If

                    End If
                End If
                If Not DictPk.ContainsKey(nne.PrimaryKey) Then
                    DictPk.Add(nne.PrimaryKey, nne)
                Else
                    ' Unlike repeated identifiers, a repeated primary key is logged every time it
                    ' is seen.
                    ADebug.DebugBase.Current?.DebugWrite("dual primay key notify event")
                End If
            Next
        End Sub

        ''' <summary>
        ''' A Nothing string returns Nothing, because a Dictionary lookup with a null key would
        ''' throw. Otherwise only an identifier stored by Build can match.
        ''' </summary>
        Public Function GetNotifyEvent(notestring As String) As OBJ.NotifyEvent
            If notestring IsNot Nothing Then
                For Each skey In _dictIdent.Keys
                    If notestring = skey Then
                        Return _dictIdent(skey)
                    End If
                Next

                If _dictIdent.ContainsKey(notestring) Then
                    Return _dictIdent(notestring)
                End If
            End If
            Return Nothing
        End Function
    End Class

    Class MemberGroupGetterStr
        Implements IMemberGroupGetter

        Private dict As New Dictionary(Of String, OBJ.MemberGroup)

        Private _parent As DecoderBase

        Public Sub New(parent As DecoderBase)
            _parent = parent
        End Sub

        ''' <summary>
        ''' When several groups share an identifier, the first one read is kept.
        ''' </summary>
        Public Sub BuildMemberGroupDict() Implements IMemberGroupGetter.BuildMemberGroupDict
            dict.Clear()
            Dim otallmember = OBJ.MemberGroup.DB.Getall
            For Each membg In otallmember
                If Not dict.ContainsKey(membg.GroupIdentifier) Then
                    dict.Add(membg.GroupIdentifier, membg)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Lookup uses only GroupIdentifier; GroupName does not affect the result.
        ''' </summary>
        Public Function GetMemberGroup(GroupIdentifier As String, GroupName As String) As OBJ.MemberGroup Implements IMemberGroupGetter.GetMemberGroup
            If GroupIdentifier Is Nothing Then
                Return Nothing
            Else
                If dict.ContainsKey(GroupIdentifier) Then
                    Return dict(GroupIdentifier)
                End If

                Return Nothing
            End If
        End Function


    End Class

    Class ProductGetter
        Private dict As New Dictionary(Of String, OBJ.Product)

        Private _parent As DecoderBase

        Public Sub New(parent As DecoderBase)
            _parent = parent
        End Sub
        Public Sub BuildDictionary()
            dict.Clear()
            For Each cp In OBJ.Product.DB.GetCatandPrinter
                If Not dict.ContainsKey(cp.ProductIdentifier) Then
                    dict.Add(cp.ProductIdentifier, cp)
                End If
            Next
        End Sub

        Public Function GetProduct(ProdIdentifier As String) As OBJ.Product
            ' In Visual Basic a Nothing string compares equal to "", so both null and empty
            ' identifiers return Nothing before the dictionary is touched.
            If ProdIdentifier = "" Then
                Return Nothing
            Else
                If dict.ContainsKey(ProdIdentifier) Then
                    Return dict(ProdIdentifier)
                End If
                Return Nothing
            End If
        End Function

    End Class

End Namespace
