' Maps one CMCancelDatas row (NotifyEvent_ID, CancelDate and the id column CMCancelData) onto an
' alert-history record exposed through IAlertHistoryObject. SetObjectVals reads exactly the three
' columns that GetFields lists. The alert text comes from NotifyEvent_parent, which SetObjectVals
' never fills, so a caller must attach it after loading. Until then AlertType falls back to
' "Player Alert" and AlertData to an empty string.
Namespace Database
    Namespace LogicObjects

        Public Class CMCancelDataL
            Inherits SelectlogicObject
            Implements IAlertHistoryObject
            Public Property NotifyEvent_ID As Integer
            ''' <summary>
            ''' The default matches GetDbvalue's substitute for a null date, so an unloaded record
            ''' and a null CancelDate column look the same.
            ''' </summary>
            Public Property CancelDate As Date = #1/1/1900#

            Protected Overrides ReadOnly Property IDCol As String
                Get
                    Return "CMCancelData"
                End Get
            End Property

            Friend Overrides ReadOnly Property Tablename As String
                Get
                    Return "CMCancelDatas"
                End Get
            End Property

            Public Property ID As Long
            Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
                NotifyEvent_ID = GetDbvalue(reader, "NotifyEvent_ID", objType.dbnumeric)
                CancelDate = GetDbvalue(reader, "CancelDate", objType.dbdate)
                ' The id is read from the CMCancelData column, the same name IDCol returns;
                ' GetDbvalue returns Object, so each of these assignments relies on conversion to
                ' the property's type.
                ID = GetDbvalue(reader, "CMCancelData", objType.dbnumeric)
            End Sub
            Friend Overrides Function GetFields() As String
                Return "NotifyEvent_ID,CancelDate,CMCancelData"
            End Function
            Public Property NotifyEvent_parent As NotfyEventL
            Public ReadOnly Property AlertDateTime As Date Implements IAlertHistoryObject.AlertDateTime
                Get
                    Return CancelDate
                End Get
            End Property

            Public ReadOnly Property AlertData As String Implements IAlertHistoryObject.AlertData
                Get
                    ' With a parent attached, AlertData and AlertType both return its SName, so
                    ' the two are equal in that case.
                    If NotifyEvent_parent IsNot Nothing Then
                        Return NotifyEvent_parent.SName
                    Else
                        Return ""
                    End If
                End Get
            End Property

            Public ReadOnly Property AlertType As String Implements IAlertHistoryObject.AlertType
                Get
                    If NotifyEvent_parent IsNot Nothing Then
                        Return NotifyEvent_parent.SName
                    Else
                        Return "Player Alert"
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This is not read from the row and stays 0 unless a caller sets it.
            ''' </summary>
            Public Property CompIncindent_ID As Long = 0 Implements IAlertHistoryObject.CompIncindent_ID

            Public Overrides Function ToString() As String
                ' Formats as day/month/year with a 24-hour time and seconds, followed by the type
                ' and data texts.
                ToString = AlertDateTime.ToString("dd/MM/yyyy HH:mm:ss") & " Type " & AlertType & " Data " & AlertData
            End Function

            ''' <summary>
            ''' Always reports False, and the setter discards the value.
            ''' </summary>
            Public Property HasImage As Boolean Implements IAlertHistoryObject.HasImage
                Get
                    Return False
                End Get
                Set(value As Boolean)

                End Set
            End Property
        End Class

    End Namespace
End Namespace
