Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Lazily created singleton that loads behaviour rows and turns comma-separated ID lists into
''' space-separated names.
''' </summary>
Friend Class BehaviourBuilder
    Inherits ListBuilder(Of BehaviourL)
    Private Shared _inst As BehaviourBuilder
    Private _dict As Dictionary(Of Integer, BehaviourL)

    Friend Shared ReadOnly Property Inst As BehaviourBuilder
        Get
            If _inst Is Nothing Then
                _inst = New BehaviourBuilder
            End If
            Return _inst
        End Get
    End Property
    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            ' The value's ToString text is inserted as it is, so it must already be a valid
            ' numeric literal.
            Return " Where CompBehaviourType_ID = " & whereobj.ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Loads every behaviour once, with no filter. When IDs repeat, the first row wins. If
    ''' GetObjects reports any error, including "Not Found" on an empty table, the partial
    ''' dictionary is returned for this call only and the cache is cleared, so the next access
    ''' reloads it.
    ''' </summary>
    Private ReadOnly Property Dict As Dictionary(Of Integer, BehaviourL)
        Get
            If _dict Is Nothing Then
                _dict = New Dictionary(Of Integer, BehaviourL)
                Dim sErr As String = ""
                For Each beh In GetObjects(sErr)
                    If Not _dict.ContainsKey(beh.ID) Then
                        _dict.Add(beh.ID, beh)
                    End If
                Next
                If sErr <> "" Then
                    Dim d = _dict
                    _dict = Nothing
                    Return d
                End If
            End If
            Return _dict
        End Get
    End Property
    ''' <summary>
    ''' Example with 3 mapped to "A" and 7 to "B": the input "3,x,9,7" gives "A B". Non-numeric
    ''' parts and unknown IDs are skipped. behaviorpk must not be Nothing.
    ''' </summary>
    Public Function GetBehaviors(behaviorpk As String) As String
        Dim s = ""
        Dim beharr() As String = behaviorpk.Split(","c)
        Dim id As Integer
        For Each bs In beharr
            If IsNumeric(bs) Then
                id = Integer.Parse(bs)
                If Dict.ContainsKey(id) Then
                    If s = "" Then
                        s = Dict(id).SName
                    Else
                        s = s & " " & Dict(id).SName
                    End If
                End If
            End If
        Next
        Return s
    End Function
End Class
End Namespace
