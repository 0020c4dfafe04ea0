''' <summary>
''' Keeps a thread-synchronized list of sdTestObject wrappers around IEqualssd items and reconciles
''' it against a fresh list. Each wrapper's Bfound flag is the shared state. AddUpdatefromList
''' clears every flag, then calls AddUpdate for each incoming item, and AddUpdate either swaps the
''' item into a matching wrapper or appends a new one, setting the flag in both cases. Wrappers
''' still unflagged afterwards are removed. Matching goes through sdTestObject.Equals, which hands
''' the comparison to the wrapped objects.
''' </summary>
Public Class ConnectionList

    Private _nmcon As DAL.OBJ.NMConnection
    Public Sub New(nmcon As DAL.OBJ.NMConnection)
        _nmcon = nmcon
        ' ArrayList.Synchronized makes each single call on the list take a lock. The list is
        ' exposed only as the non-generic IList.
        _AddressList = ArrayList.Synchronized(New List(Of sdTestObject))
    End Sub

    Public ReadOnly Property NMCon() As DAL.OBJ.NMConnection
        Get
            Return _nmcon
        End Get
    End Property
    ''' <summary>
    ''' Looks the item up by wrapping it in a throwaway sdTestObject, so IndexOf compares wrapper to
    ''' wrapper. On a match the existing wrapper keeps its position and receives the new object. The
    ''' wrapper is marked found either way, so AddUpdatefromList keeps it.
    ''' </summary>
    Public Sub AddUpdate(iequ As ConnectionList.IEqualssd)

        Dim index As Integer = _AddressList.IndexOf(New sdTestObject(iequ))
        If index = -1 Then ''not found
            Dim newsd As New sdTestObject(iequ)
            _AddressList.Add(newsd)
            newsd.bfound = True
        Else ''found
            Dim foundsd As sdTestObject = _AddressList.Item(index)
            If (foundsd) IsNot Nothing Then
                foundsd.IeQualObj = iequ
                foundsd.Bfound = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The flags must be cleared before AddUpdate sets them again. Example: the list holds A and B,
    ''' and lst holds B2 and C, where B2 equals B. B's wrapper then holds B2, C is appended, and A
    ''' is removed. An empty lst empties the list.
    ''' </summary>
    Public Sub AddUpdatefromList(Of t As IEqualssd)(lst As List(Of t))
        For Each oldobj As sdTestObject In _AddressList
            oldobj.Bfound = False
        Next
        For Each iequ As t In lst
            AddUpdate(iequ)
        Next

        ' Removals are collected first and applied afterwards, because removing during the indexed
        ' loop would shift later positions.
        Dim removelst As New List(Of sdTestObject)
        For i As Integer = 0 To _AddressList.Count - 1
            Dim testobj As sdTestObject = _AddressList.Item(i)
            If testobj.Bfound Then

            Else
                removelst.Add(testobj)
            End If
        Next

        For Each item As sdTestObject In removelst
            _AddressList.Remove(item)
        Next
    End Sub
    Public Sub clear()
        _AddressList.Clear()
    End Sub
    Private Property _AddressList As System.Collections.IList
    Public ReadOnly Property Addresslist As System.Collections.IList
        Get
            Return _AddressList
        End Get
    End Property
    ''' <summary>
    ''' Pairs a device's primary key (converted with CInt) and a position with a wrapper.
    ''' </summary>
    Public Class Devicepospk
        Public Devicepk As Integer
        Public Pos As Integer
        Public sdTestObject As sdTestObject

        Public Sub New(sd As DAL.OBJ.ServiceDevice, pos As Integer, sdTestObject As sdTestObject)
            Devicepk = CInt(sd.PrimaryKey)
            Me.Pos = pos
            Me.sdTestObject = sdTestObject
        End Sub
    End Class
    Public Class sdTestObject
        Private _sobj As IEqualssd
        Sub New(sdobj As IEqualssd)
            _sobj = sdobj
        End Sub
        Public Property IeQualObj As IEqualssd
            Get
                Return _sobj
            End Get
            Set(value As IEqualssd)
                _sobj = value
            End Set
        End Property
        ''' <summary>
        ''' A ServiceDevice is tested with Isequalto and a bare IEqualssd with EqualToMyType. For
        ''' another wrapper, that wrapper's object calls EqualToMyType with this one's object. Any
        ''' other argument, including Nothing, gives False.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim sd As DAL.OBJ.ServiceDevice = TryCast(obj, DAL.OBJ.ServiceDevice)
            If sd Is Nothing = False Then
                Return _sobj.Isequalto(sd)
            End If

            Dim ieq As IEqualssd = TryCast(obj, IEqualssd)
            If ieq Is Nothing = False Then
                Return _sobj.EqualToMyType(ieq)
            End If

            Dim sdTestObject As sdTestObject = TryCast(obj, sdTestObject)
            If sdTestObject Is Nothing = False Then
                Return sdTestObject._sobj.EqualToMyType(_sobj)

            End If

            Return False
        End Function
        ''' <summary>
        ''' AddUpdate sets this flag and AddUpdatefromList clears it first. A wrapper still False
        ''' after the update pass is removed.
        ''' </summary>
        Public Bfound As Boolean
        Public ReadOnly Property Isonline As Boolean
            Get
                Return _sobj.Isonline
            End Get
        End Property
        Public ReadOnly Property IgnoreOnlineStatus As Boolean
            Get
                Return _sobj.IgnoreOnlineStatus
            End Get
        End Property
    End Class
    Public Interface IEqualssd
        Function Isequalto(sd As DAL.OBJ.ServiceDevice) As Boolean
        ReadOnly Property Isonline As Boolean
        Function EqualToMyType(equlsd As ConnectionList.IEqualssd) As Boolean
        ReadOnly Property Address As String
        Function GetDeviceAddress(sd As DAL.OBJ.ServiceDevice) As String
        Property IgnoreOnlineStatus As Boolean
    End Interface

End Class
