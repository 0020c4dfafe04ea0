Imports CompAPI.Database.LogicObjects

Namespace Database.ListBuilders
''' <summary>
''' Singleton for notification events. It also builds the member and event-ID bundle that
''' CMCancelDatabuilder filters on.
''' </summary>
Friend Class NotifyEventBuilder
    Inherits ListBuilder(Of NotfyEventL)
    Dim _dict As Dictionary(Of Integer, NotfyEventL)
    Private Shared _inst As NotifyEventBuilder

    Friend Shared ReadOnly Property Inst As NotifyEventBuilder
        Get
            If _inst Is Nothing Then
                _inst = New NotifyEventBuilder
            End If
            Return _inst
        End Get
    End Property

    Protected Overrides Function GetWhereandorder(whereobj As Object) As String
        If whereobj IsNot Nothing Then
            ' whereobj must convert to Short, as PlayerAlertTypes values do. Other types throw
            ' InvalidCastException.
            Dim mx = CType(whereobj, Short)
            Return " Where PlayerAlertType = " & mx.ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Queries the database again on every access and returns only CashTrax events. Errors are
    ''' ignored, which can give an empty dictionary. Dictionary.Add throws if two rows share an ID.
    ''' </summary>
    Public ReadOnly Property NotifyDict As Dictionary(Of Integer, NotfyEventL)
        Get
            Dim sErr = ""
            Dim rslDict As New Dictionary(Of Integer, NotfyEventL)
            For Each obj In GetObjects(sErr, PlayerAlertTypes.CashTrax)
                rslDict.Add(obj.ID, obj)
            Next
            Return rslDict
        End Get
    End Property

    ''' <summary>
    ''' Carries a member id and a comma-separated list of event IDs for the IN clause in
    ''' CMCancelDatabuilder.
    ''' </summary>
    Friend Class Membereventstring
        Public Memberid As String
        Public EventPKs As String
        Sub New(memberid As String)
            Me.Memberid = memberid
        End Sub
    End Class
    ''' <summary>
    ''' Joins the IDs of the dictionary values with commas. IDs 4 and 9 give "4,9", and an empty
    ''' dictionary gives "".
    ''' </summary>
    Public Function GetMemberidpks(dict As Dictionary(Of Integer, NotfyEventL), memberid As String) As Membereventstring
        Dim rsl As New Membereventstring(memberid)
        Dim pks As String = ""
        For Each notev In dict.Values
            If pks = "" Then
                pks = notev.ID.ToString
            Else
                pks = pks & "," & notev.ID.ToString
            End If
        Next
        rsl.EventPKs = pks
        Return rsl
    End Function
End Class
End Namespace
