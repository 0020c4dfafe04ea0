Imports DAL.OBJ

''' <summary>
''' This class is to match the map item to the parent when one is availabe so that the user does not have 
''' to create a new one by hand
''' </summary>
''' <remarks></remarks>
Public Class MapItemConnectionFix
    Private Shared _inst As MapItemConnectionFix
    Public Shared ReadOnly Property Inst As MapItemConnectionFix
        Get
            If _inst Is Nothing Then _inst = New MapItemConnectionFix
            Return _inst
        End Get
    End Property
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Runs only while map item connections are unset. With exactly one output-protocol connection,
    ''' every map item is given it and saved. With several, the user must set them by hand. With
    ''' none, nothing changes.
    ''' </summary>
    Public Sub FixConnections()
        If (Not DAL.OBJ.MapItem.DB.AreConnectionsSet) Then
            Dim lstOpcons = DAL.OBJ.NMConnection.DB.GetNMConnections(NMApp.ConnectionTargets.OutPutProtocol)
            If lstOpcons.Count = 1 Then
                Dim mapitemlst = DAL.OBJ.MapItem.DB.GetHeirachyMapItemswithConParent
                For Each mi In mapitemlst
                    mi.NMConnection_Parent = lstOpcons.Item(0)
                    DAL.OBJ.MapItem.DB.SaveObject(mi)
                Next
            ElseIf lstOpcons.Count > 0 Then
                ' MsgBox waits for the user, so this path needs an interactive session.
                MsgBox("Please set the Map Item Connections in the mapping form")
            End If
        End If
    End Sub
End Class
