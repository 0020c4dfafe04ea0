Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class MsgScriptServices
    Inherits NMService(Of MsgScript)

#Region "Singleton implementation"

    Private Shared _inst As MsgScriptServices
    ''' <summary>
    ''' Created on first access and then reused; the constructor is private, so callers must use
    ''' this property.
    ''' </summary>
    Shared ReadOnly Property Inst() As MsgScriptServices
        Get
            If _inst Is Nothing Then
                _inst = New MsgScriptServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As MsgScript.lProp = MsgScript.Prop
    ''' <summary>
    ''' Empty override: GetAll uses the base query unchanged.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)

    End Sub

    ''' <summary>
    ''' Returns all scripts, since the query built from a new MsgScript gets no conditions.
    ''' </summary>
    Public Function SampleFunction() As List(Of MsgScript)
        Dim self As New MsgScript
        Dim sqldata = self.SqlData
        Return GetListFromQuery(self.SqlData)
    End Function
End Class
End Namespace
