Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

''' <summary>
''' Singleton service for sensor categories. Get-all queries outer join the zone sequence, so
''' categories without one still load.
''' </summary>
Public Class SensorCategorySv : Inherits NMService(Of SensorCategory)
    Private Shared [_inst] As SensorCategorySv
    Dim prop As SensorCategory.XProp = OBJ.SensorCategory.Prop

    Public Shared ReadOnly Property [Inst]() As SensorCategorySv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New SensorCategorySv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    Function SampleFunction() As List(Of SensorCategory)
        Dim sbu As New SensorCategory
        With sbu.SqlData
            Return Me.GetListFromQuery(sbu.SqlData)
        End With
    End Function
    ' this function will autmatically be called to add 'includes' to all get all calls
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc
        With sqldata
            .OuterJoin(prop.ZoneSequence_Parent)

        End With
    End Sub
    ''' <summary>
    ''' Public entry point to the base class's name-ordered get-all.
    ''' </summary>
    Public Function GetallByName() As List(Of SensorCategory)
        Return MyBase.GetAllByName
    End Function


End Class

End Namespace
