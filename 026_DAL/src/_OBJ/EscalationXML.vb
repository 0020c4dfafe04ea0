' A plain copy of an Escalation's settings, made for XML serialization, with both-way conversion
' between the two. The constructor and GetEscalation read and write the backing fields directly,
' so the stored values move across as stored rather than the effective values the getters return.
' Primary key, name, user-group list and parent links are not carried, so a rebuilt Escalation has
' none of these set.
Imports NMApp
Imports System.Xml.Serialization
Imports SQLLib
Namespace OBJ
Partial Public Class Escalation
    Public Class EscXML
        Property NoUserCallForward As Boolean
        Property NotifyTargetType() As NotificationTarget
        Property ColourValue() As Integer
        Property DefaultEscalation() As Boolean

        Overridable Property EscalationType() As EscalationType
        Property ShouldReserve() As ShouldReserve

        Property UserTargetType() As UserTargetType


        Property StartTimeType() As EscalationStartTime


        Property EndTimeType() As EscalationStopTime

        Property DurationSeconds() As Short
        Property DurationMinutes() As Short
        Overridable Property EscalationLevel() As Short
        ''' <summary>
        ''' Builds a new Escalation from these values without change notifications. Its level,
        ''' reservation and targets are still adjusted by the rebuilt object's getters.
        ''' </summary>
        Function GetEscalation() As Escalation
            Dim esc As New Escalation
            With esc
                ._NoUserCallForward = NoUserCallForward
                ._NotifyTargetType = NotifyTargetType
                ._ColourValue = ColourValue
                ._DefaultEscalation = DefaultEscalation
                ._EscalationType = EscalationType
                ._ShouldReserve = ShouldReserve
                ._UserTargetType = UserTargetType
                ._StartTimeType = StartTimeType
                ._EndTimeType = EndTimeType
                ' The Short values widen back into the Integer backing fields.
                ._DurationSeconds = DurationSeconds
                ._DurationMinutes = DurationMinutes
                ._EscalationLevel = EscalationLevel
            End With
            Return esc
        End Function

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object before
        ''' filling its properties.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(esc As Escalation)
            With esc
                NoUserCallForward = ._NoUserCallForward
                NotifyTargetType = ._NotifyTargetType
                ColourValue = ._ColourValue
                DefaultEscalation = ._DefaultEscalation
                EscalationType = ._EscalationType
                ShouldReserve = ._ShouldReserve
                UserTargetType = ._UserTargetType
                StartTimeType = ._StartTimeType
                EndTimeType = ._EndTimeType
                ' Narrows the Integer backing fields to Short.
                DurationSeconds = ._DurationSeconds
                DurationMinutes = ._DurationMinutes
                EscalationLevel = ._EscalationLevel
            End With

        End Sub
    End Class
End Class
End Namespace
