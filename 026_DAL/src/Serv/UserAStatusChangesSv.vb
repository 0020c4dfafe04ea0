Imports NMApp.Users
Imports SQLLib

Namespace Serv

    ''' <summary>
    ''' Service for UserAStatusChanges rows.
    ''' </summary>
    Public Class UserAStatusChangesSv
        Inherits NMService(Of OBJ.UserAStatusChanges)

        ''' <summary>
        ''' Shared instance, built lazily by Inst.
        ''' </summary>
        Private Shared _inst As UserAStatusChangesSv

        Private prop As OBJ.UserAStatusChanges.XProp

        Private Sub New()
            prop = OBJ.UserAStatusChanges.Prop
        End Sub

        ''' <summary>
        ''' Get instance of the Service.
        ''' </summary>
        Public Shared ReadOnly Property Inst As UserAStatusChangesSv
            Get
                If _inst Is Nothing Then
                    _inst = New UserAStatusChangesSv
                End If
                Return _inst
            End Get
        End Property

        ''' <summary>
        ''' No conditions are added to the fresh join, so every row the base query produces is
        ''' returned.
        ''' </summary>
        Public Function SampleFunction() As List(Of OBJ.UserAStatusChanges)
            Dim ss = GetNewJoin()
            With ss
            End With
            Dim list As List(Of OBJ.UserAStatusChanges) = GetListFromQuery(ss.GetMe)
            Return list
        End Function

        Public Function GetByStatus(ByVal statuschange As StatusChanges.Status) As List(Of OBJ.UserAStatusChanges)
            Dim ss = GetNewJoin()
            With ss
                ' Keeps only the rows whose StatusChange equals the given enum value.
                .Where(prop.StatusChange, statuschange)
            End With
            Dim list As List(Of OBJ.UserAStatusChanges) = GetListFromQuery(ss.GetMe)
            Return list
        End Function
    End Class

End Namespace
