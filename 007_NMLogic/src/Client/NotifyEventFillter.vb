' Keeps the set of notify event keys the client excludes, stored in NEFilter.dat in the registry's
' data folder. A private serialisable SData holds the key string, the parsed key list and the
' names of the excluded events. GetEventsExcludedIntlist loads SData from disk on first use and
' returns the parsed keys. When nothing could be loaded it returns an empty list.
Imports NMApp

Namespace Client
Public Class NotifyEventFillter
    Private Shared _inst As NotifyEventFillter

    Public Shared ReadOnly Property Inst As NotifyEventFillter
        Get
            If _inst Is Nothing Then
                _inst = New NotifyEventFillter()
            End If

            Return _inst
        End Get
    End Property

    <Serializable>
    Private Class SData
        Friend ExcludePkString As String = ""
        ''' <summary>
        ''' Not written to the file. Initialise and Update rebuild it from ExcludePkString.
        ''' </summary>
        <NonSerialized>
        Friend Excludelst As New List(Of Integer)
        Friend _bisInitialised As Boolean
        Friend _excludNames As String = ""
        Private _ser As New CR.Serialisation.BinarySerialiser


        ReadOnly Property excludNames As String
            Get
                Return _excludNames
            End Get
        End Property

        ''' <summary>
        ''' Loads only once. If deserialising yields Nothing, the flag stays False and the next call
        ''' tries the file again.
        ''' </summary>
        Public Sub Initialise(filepath As String)
            If _bisInitialised Then Exit Sub 'already called
            _ser.Path = filepath

            Dim ss As SData = _ser.DeSerialise(Of SData)
            If Not ss Is Nothing Then
                _excludNames = ss._excludNames
                ExcludePkString = ss.ExcludePkString
                Excludelst = CR.PropertyConverter.GetIntlistFromString(ExcludePkString)
                _bisInitialised = True
            End If
        End Sub
        Public Sub Update(intlist As List(Of Integer), expkstring As String, exnames As String)
            ExcludePkString = expkstring
            Excludelst = intlist
            _excludNames = exnames
            _bisInitialised = True
        End Sub

        ''' <summary>
        ''' Names are joined with commas in the order of lst. With keys 3 and 5 excluded and events
        ''' 3 A, 4 B and 5 C, the result is A,C.
        ''' </summary>
        Public Sub Update(excludePkStr As String, lst As List(Of DAL.OBJ.NotifyEvent))
            Me.ExcludePkString = excludePkStr

            Excludelst = CR.PropertyConverter.GetIntlistFromString(ExcludePkString)

            _excludNames = ""

            Dim n As Integer = 0
            For Each ne As DAL.OBJ.NotifyEvent In lst
                If Excludelst.Contains(ne.PrimaryKey) Then
                    If n = 0 Then
                        _excludNames = ne.NotName
                    Else
                        _excludNames &= "," & ne.NotName
                    End If
                    n += 1
                End If
            Next
            _bisInitialised = True
        End Sub
        ''' <summary>
        ''' Any error text from the serialiser is passed back through serr.
        ''' </summary>
        Sub Save(filepath As String, ByRef serr As String)
            _ser.Path = filepath
            _ser.Serialise(Me)
            serr = _ser.serr
        End Sub
    End Class
    Private _SData As New SData()
    ''' <summary>
    ''' Callers get an empty list rather than Nothing when no filter file has been loaded.
    ''' </summary>
    Public Function GetEventsExcludedIntlist() As List(Of Integer)
        _SData.Initialise(filePath)
        If _SData._bisInitialised Then
            Return _SData.Excludelst
        Else
            Return New List(Of Integer)
        End If
    End Function
    Private regman As New NMApp.Registry
    Const FILE_NAME As String = "NEFilter.dat"
    Private ReadOnly Property filePath() As String
        Get
            Return regman.DataFilePath + "\" & FILE_NAME
        End Get
    End Property
End Class
End Namespace
