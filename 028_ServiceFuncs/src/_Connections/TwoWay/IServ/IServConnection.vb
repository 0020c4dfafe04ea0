Imports CR.ThreadClasses
Namespace _Connections.TwoWay.IServ

''' <summary>
''' Thread base class whose wait step does nothing.
''' </summary>
Public MustInherit Class ThreadWithNoWait
    Inherits SafeNewThread

    Protected _Are As Threading.ManualResetEvent
    Protected _th As Threading.Thread

    ''' <summary>
    ''' True in every state except stopped or shutting down.
    ''' </summary>
    Public Overridable ReadOnly Property IsRunningorStarting As Boolean
        Get
            Return Not IsStoppedorShuttingDown
        End Get
    End Property

    Protected Overrides Sub Wait()
        'we don't use a wait event so don't need to use it
    End Sub


End Class

''' <summary>
''' Sent requests keyed by external id. Every Action call is serialized by a lock on this instance.
''' </summary>
Public Class MsgSynDict
    Private _parent As IServConnection
    Public Enum ActionType
        AddtoDict = 4
        ResendorDelete = 5
        GetMessageStatus = 6
    End Enum
    ' Declaring a Dictionary.
    Dim _Recentmessages As New Dictionary(Of String, IServConnection.MessageContainer.RequestandStat)
    Public Sub New(parent As IServConnection)
        _parent = parent
    End Sub

    ''' <summary>
    ''' Returns Nothing when the id is not tracked. Reads under the same lock that Action uses.
    ''' </summary>
    Public Function GetMsgStatus(iresp As XM.IHasExtenalId) As IServConnection.MessageContainer.RequestandStat
        Dim rv As IServConnection.MessageContainer.RequestandStat = Nothing
        SyncLock Me
            If _Recentmessages.ContainsKey(iresp.externalid) Then
                rv = _Recentmessages(iresp.externalid)
            End If
        End SyncLock
        Return rv
    End Function

    Public Function Action(atype As ActionType, Optional actionobject As Object = Nothing) As Object
        'When sending the message setup the messageid and message status
        '
        'when the message is complete the message id and message status are transferred
        'back to the foreign system with the message that was sent back 
        'to update it.
        'we dont want to keep a dictionary of confirmations for ever
        'to cycle through but we can get rid of the complete and deleted ones


        'http response I server returns status for request to the client. Provides a result of
        'the request check and a status in case the request could not be handled by IServ
        'successfull.

        'I-Serv response Sent if the job has been transmitted or in case there was
        'error during transmitting the job in I-Serv

        SyncLock Me
            Select Case atype
                Case ActionType.GetMessageStatus
                    Dim ieid = TryCast(actionobject, XM.IHasExtenalId)
                    If ieid IsNot Nothing AndAlso _Recentmessages.ContainsKey(ieid.externalid) Then
                        Return _Recentmessages(ieid.externalid)
                    Else
                        Return Nothing
                    End If
                ' A duplicate id keeps the first entry. The passed object is returned either way.
                Case ActionType.AddtoDict
                    Dim msg As IServConnection.MessageContainer.RequestandStat = CType(actionobject, IServConnection.MessageContainer.RequestandStat)
                    If Not _Recentmessages.ContainsKey(msg.Externalid) Then
                        _Recentmessages.Add(msg.Externalid, msg)
                    End If
                    Return msg
                ' Returns at most one message per call: the first Resend found, in dictionary
                ' order. It is removed so the caller can add it again. Deletions are collected
                ' first because removing entries during For Each throws.
                Case ActionType.ResendorDelete 'check if any are to be resent or deleted
                    Dim torespond As IServConnection.MessageContainer.RequestandStat = Nothing
                    Dim todelete As New List(Of IServConnection.MessageContainer.RequestandStat)

                    For Each ht In _Recentmessages.Values
                        Select Case ht.ShouldResendorDelete
                            Case IServConnection.MessageContainer.RequestandStat.ResendOrDel.Delete
                                todelete.Add(ht)
                            Case IServConnection.MessageContainer.RequestandStat.ResendOrDel.Resend
                                If torespond Is Nothing Then
                                    torespond = ht
                                End If
                        End Select
                    Next
                    'remove deleted items from dictionary
                    For Each key In todelete
                        _Recentmessages.Remove(key.Externalid)
                        DF.DebugWrite(_parent.Name & " removed message " & key.Externalid)
                    Next
                    If torespond IsNot Nothing Then 'if we have an item with should resend we remove it from our list to resend
                        _Recentmessages.Remove(torespond.Externalid)
                    End If

                    Return torespond
            End Select
            ' Reached for action types not handled above.
            Return Nothing
        End SyncLock
    End Function
End Class

End Namespace
