' Loads an incident row and presents it as an alert-history entry. SetObjectVals fills the stored
' columns, and AlertType and AlertData turn them into display text. BehaviourString is not loaded
' from the row, so AlertData falls back to a shortened Comment unless a caller sets it.
Imports CompAPI.Database.LogicObjects

Namespace Database.LogicObjects
    Friend Class CompIncident
        Inherits SelectLogicObjectWithName
        Implements IAlertHistoryObject

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CompIncindent_ID"
            End Get
        End Property

        Public Property EventTypeInt As Short
        ''' <summary>
        ''' Casts the stored number to EventTypes and turns underscores into spaces, so a member
        ''' named Door_Open gives "Door Open". A number with no matching member yields the digits,
        ''' since that is how Enum.ToString behaves.
        ''' </summary>
        Friend ReadOnly Property EventType() As String
            Get
                Return (CType(EventTypeInt, EventTypes)).ToString.Replace("_", " ")
            End Get
        End Property
        Public Property IncidentTime As Date = New Date(1900, 1, 1)

        ''' <summary>
        ''' Returns an empty string; incidents have no name column, and GetFields does not refer to
        ''' one.
        ''' </summary>
        Protected Overrides ReadOnly Property Namecol As String
            Get
                Return ""
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CompIncidents"
            End Get
        End Property


        Public ReadOnly Property AlertDateTime As DateTime Implements IAlertHistoryObject.AlertDateTime
            Get
                Return IncidentTime
            End Get
        End Property

        ''' <summary>
        ''' A BehaviourString of Nothing also counts as "", because VB string comparison treats them
        ''' as equal.
        ''' </summary>
        Public ReadOnly Property AlertData As String Implements IAlertHistoryObject.AlertData
            Get
                Dim bs = BehaviourString
                If bs = "" Then
                    Dim words() As String = Comment.Split(" "c)
                    Dim s As String = ""
                    Dim cnt As Integer
                    ' cnt holds the letters of all earlier words, spaces not counted, and a word
                    ' is added while that total is at most 100. With word lengths 60, 40, 10 and
                    ' 5, the first three are kept (running totals 0, 60 and 100) and the fourth is
                    ' dropped (110). The text can therefore run past 100 characters.
                    For Each w As String In words
                        If cnt <= 100 Then
                            If s = "" Then s = w Else s = s & " " & w
                        End If
                        cnt = cnt + w.Length
                    Next
                    Return s
                Else
                    Return bs
                End If

            End Get
        End Property

        Public ReadOnly Property AlertType As String Implements IAlertHistoryObject.AlertType
            Get
                Return EventType
            End Get
        End Property


        Public Property BehaviourPKS As String
        Public Property Comment As String
        ''' <summary>
        ''' Fills the key through CompIncindent_ID, not a base ID property, and reads EventType into
        ''' the numeric EventTypeInt that EventType decodes.
        ''' </summary>
        Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
            CompIncindent_ID = GetDbvalue(reader, "CompIncindent_ID", LogicObject.objType.dbnumeric)
            EventTypeInt = GetDbvalue(reader, "EventType", LogicObject.objType.dbnumeric)
            IncidentTime = GetDbvalue(reader, "IncidentTime", LogicObject.objType.dbdate)
            BehaviourPKS = GetDbvalue(reader, "BehaviourPKS", LogicObject.objType.dbString)
            Comment = GetDbvalue(reader, "Comment", LogicObject.objType.dbString)
            HasImage = GetDbvalue(reader, "HasImage", LogicObject.objType.dbBool)
        End Sub

        Public Property BehaviourString As String
        Public Property CompIncindent_ID As Long Implements IAlertHistoryObject.CompIncindent_ID
        Public Property HasImage As Boolean Implements IAlertHistoryObject.HasImage
        Friend Overrides Function GetFields() As String
            Return "CompIncindent_ID,EventType, IncidentTime,BehaviourPKS,Comment,HasImage"
        End Function


        ''' <summary>
        ''' Puts the alert time in day/month/year 24-hour form, then the type and the data.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return AlertDateTime.ToString("dd/MM/yyyy HH:mm:ss") & " Type " & AlertType & " Data " & AlertData
        End Function
    End Class

End Namespace
