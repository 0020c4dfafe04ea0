''' <summary>
''' Supplies fixed sample lookup rows for locations, behaviour types and behaviours, each built from
''' a name and an integer id through the INameId contract. Behaviour type ids 1 to 4 match the cases
''' in GetBehaviorfromType, which returns that type's behaviours. Behaviour ids run from 1 to 11
''' across all four types rather than restarting for each type.
''' </summary>
Class TestLocations : Implements ILocation
    Sub New(sName As String, iD As Integer)
        Me.SName = sName
        Me.ID = iD
    End Sub

    Property SName As String Implements INameId.SName

    Property ID As Integer Implements IPKIntObject.ID

    ''' <summary>
    ''' Always empty, so these sample locations never report an error.
    ''' </summary>
    ReadOnly Property ErrorStatus As String Implements ILocation.ErrorStatus
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list on each call, so callers can change the result without affecting later
    ''' calls.
    ''' </summary>
    Public Shared Function GetLocations() As IEnumerable(Of ILocation)
        Dim llocs As New List(Of TestLocations)
        llocs.Add(New TestLocations("The Billiard Room", 1))
        llocs.Add(New TestLocations("The Study", 2))
        llocs.Add(New TestLocations("The Kitchen", 3))
        llocs.Add(New TestLocations("The Ball Room", 4))
        Return llocs
    End Function
End Class
Class TestBehaviorType : Implements IBehaviourType
    Sub New(sName As String, iD As Integer)
        Me.SName = sName
        Me.ID = iD
    End Sub

    Property SName As String Implements INameId.SName

    Property ID As Integer Implements IPKIntObject.ID

    ''' <summary>
    ''' Returns the four types in id order; each id is a valid argument for GetBehaviorfromType.
    ''' </summary>
    Public Shared Function GetBehaviorTypes() As IEnumerable(Of IBehaviourType)
        Dim llocs As New List(Of TestBehaviorType)
        llocs.Add(New TestBehaviorType("Anti Social", 1))
        llocs.Add(New TestBehaviorType("Seeking Funds", 2))
        llocs.Add(New TestBehaviorType("Concealing", 3))
        llocs.Add(New TestBehaviorType("Concerning", 4))
        Return llocs
    End Function
End Class
Class TestBehaviours : Implements IBehaviour

    Sub New(sName As String, iD As Integer)
        Me.SName = sName
        Me.ID = iD
    End Sub

    Property SName As String Implements INameId.SName

    Property ID As Integer Implements IPKIntObject.ID

    ''' <summary>
    ''' Picks the behaviours for one type id, e.g. pk 3 gives two behaviours with ids 8 and 9; any
    ''' id outside 1 to 4 returns Nothing rather than an empty list, so callers must check for
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetBehaviorfromType(pk As Integer) As IEnumerable(Of IBehaviour)
        Select Case pk
            Case 1
                Dim llocs As New List(Of TestBehaviours)
                llocs.Add(New TestBehaviours("Swearing", 1))
                llocs.Add(New TestBehaviours("Hitting Machine", 2))
                llocs.Add(New TestBehaviours("Yelling", 3))

                Return llocs
            Case 2
                Dim llocs As New List(Of TestBehaviours)
                llocs.Add(New TestBehaviours("Asking for Money", 4))
                llocs.Add(New TestBehaviours("Looking for Short Pays", 5))
                llocs.Add(New TestBehaviours("Trying to Use Points as Cash", 6))
                llocs.Add(New TestBehaviours("ATM Issues", 7))

                Return llocs
            Case 3
                Dim llocs As New List(Of TestBehaviours)
                llocs.Add(New TestBehaviours("Leaving to Take Phone Call", 8))
                llocs.Add(New TestBehaviours("Don't Tell People I was Here", 9))
                Return llocs
            Case 4
                Dim llocs As New List(Of TestBehaviours)
                llocs.Add(New TestBehaviours("Looks Zoned Out", 10))
                llocs.Add(New TestBehaviours("Hands On Head", 11))
                Return llocs
        End Select
        Return Nothing

    End Function

End Class
