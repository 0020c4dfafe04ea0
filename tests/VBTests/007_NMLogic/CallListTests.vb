Imports DAL.OBJ
Imports NMLogic.Client
Imports Xunit

Namespace NMLogicTests

    ''' <summary>
    ''' A call the service saves (ServiceSaver) reaches the call list the client screens poll
    ''' (CurrentMessageGetter3), and leaves both when the service removes it.
    ''' </summary>
    <Collection("DAL database")>
    Public Class CallListTests

        ''' <summary>
        ''' A filter that lets every call through. FilterMsgs returns a new list with the same items
        ''' and FilterByevent returns its input, so Zonelist is never needed and the test sees
        ''' everything the getter loaded.
        ''' </summary>
        Private Class AllCalls
            Implements CurrentMessageGetter3.IFilter
            Public Function FilterMsgs(lst As List(Of CurrentMessage)) As List(Of CurrentMessage) Implements CurrentMessageGetter3.IFilter.FilterMsgs
                Return New List(Of CurrentMessage)(lst)
            End Function
            Public Property Zonelist As List(Of Integer) Implements CurrentMessageGetter3.IFilter.Zonelist
            Public Function FilterByevent(lst As List(Of MessageData)) As List(Of MessageData) Implements CurrentMessageGetter3.IFilter.FilterByevent
                Return lst
            End Function
        End Class

        ''' <summary>
        ''' Polls every 300 ms until the call with key pk is present (present = True) or absent
        ''' (present = False), or 10 seconds pass. On timeout it still returns the last result, so
        ''' the caller's assertion reports the failure. It sleeps before the first poll.
        ''' </summary>
        Private Shared Function Polled(pk As Integer, present As Boolean) As CurrentMessageGetter3.MessagesDiff
            Dim until = Now.AddSeconds(10)
            Dim res As CurrentMessageGetter3.MessagesDiff
            Do
                Threading.Thread.Sleep(300)
                res = CurrentMessageGetter3.Inst.GetMessages(New AllCalls, Nothing)
            Loop Until res.CurrentList.Exists(Function(c) CInt(c.PrimaryKey) = pk) = present OrElse Now > until
            Return res
        End Function

        <Fact>
        Public Sub SavedCall_ReachesThePolledCallList_AndRemovedCallLeavesIt()
            ' The call needs stored parents: venue, zone, machine and event are saved first. The
            ' call itself is stored only by SaveMessage.
            Dim v As New Venue With {.DisplayName = "Saver venue"}
            Venue.DB.SaveObject(v)
            Dim z As New Zone With {.DisplayName = "Saver zone", .ZoneNumber = 9, .Venue_Parent = v}
            Zone.DB.SaveObject(z)
            Dim m As New NMMachine With {.MachineIdentifier = "5150", .Machine_ID = 5150, .Zone_Parent = z}
            NMMachine.DB.SaveObject(m)
            Dim ne As New NotifyEvent With {.DisplayName = "Service call", .Identifier = "SV"}
            NotifyEvent.DB.SaveObject(ne)
            Dim cm As New CurrentMessage With {.NMMachine_Parent = m, .NotifyEvent_Parent = ne, .MemberName = "Ed Fox", .Time_Received = Now}

            NMLogic.DataBaseSaver.ServiceSaver.Inst.SaveMessage(cm, New List(Of UserAvailCM))
            ' SaveMessage sets the key on the same object, and a key above zero shows the row was
            ' written.
            Dim pk = CInt(cm.PrimaryKey)
            Assert.True(pk > 0)
            ' init comes before start. The getter is started only after the call is stored, so it
            ' must pick the call up from the database.
            CurrentMessageGetter3.Inst.init()
            CurrentMessageGetter3.Inst.start()
            Try
                Dim res = Polled(pk, True)
                Dim shown = res.CurrentList.Find(Function(c) CInt(c.PrimaryKey) = pk)
                Assert.Equal("Ed Fox", shown.MemberName)
                Assert.True(res.AreDifferent)
                ' Passing the list just returned as the previous one must report no difference, so
                ' AreDifferent is judged against the list the caller already holds.
                Assert.False(CurrentMessageGetter3.Inst.GetMessages(New AllCalls, res.CurrentList).AreDifferent)

                Dim serr = ""
                ' OnMessageRemoved must delete the row itself (GetOneByPk gives Nothing), and
                ' polling then waits for the call to leave the list.
                NMLogic.DataBaseSaver.ServiceSaver.Inst.OnMessageRemoved(cm, serr)
                Assert.Null(CurrentMessage.DB.GetOneByPk(pk))
                Assert.DoesNotContain(Polled(pk, False).CurrentList, Function(c) CInt(c.PrimaryKey) = pk)
            Finally
                ' Stopped in Finally so a failed assertion does not leave the shared getter
                ' running for later tests in the DAL database collection.
                CurrentMessageGetter3.Inst.StopMe()
            End Try
        End Sub

    End Class

End Namespace
