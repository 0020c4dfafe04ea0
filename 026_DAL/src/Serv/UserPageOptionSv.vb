Namespace Serv

    ''' <summary>
    ''' Service for UserPageOption rows.
    ''' </summary>
    Public Class UserPageOptionSv
        Inherits NMService(Of OBJ.UserPageOption)

        ''' <summary>
        ''' Shared instance, created lazily by Inst.
        ''' </summary>
        Private Shared _inst As UserPageOptionSv

        Private prop As OBJ.UserPageOption.XProp

        Private Sub New()
            prop = OBJ.UserPageOption.Prop
        End Sub

        ''' <summary>
        ''' Get instance of the Service.
        ''' </summary>
        Public Shared ReadOnly Property Inst As UserPageOptionSv
            Get
                If _inst Is Nothing Then
                    _inst = New UserPageOptionSv
                End If
                Return _inst
            End Get
        End Property

        ''' <summary>
        ''' Adds nothing, so Getall runs the base query with no joins or ordering.
        ''' </summary>
        Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        End Sub

        ''' <summary>
        ''' No conditions are set, so every UserPageOption row is returned.
        ''' </summary>
        Public Function SampleFunction() As List(Of OBJ.UserPageOption)
            Dim o As New OBJ.UserPageOption
            With o.SqlData
            End With
            Dim list As List(Of OBJ.UserPageOption) = GetListFromQuery(o.SqlData)
            Return list
        End Function

    End Class

End Namespace
