' Service for tag readers. Its AddToGetAll override adds no joins. The other queries order readers
' by key or attach their ZoneSequence, and in one case the Zone as well, before running through
' the inherited GetListFromQuery.
Imports DAL.OBJ
Imports System.Data.SqlClient
Imports SQLLib.SqlObject

Namespace Serv

Public Class TagReaderSv : Inherits NMService(Of TagReader)
    Private Shared [_inst] As TagReaderSv
    Dim prop As TagReader.XProp = DAL.OBJ.TagReader.Prop

    Public Shared ReadOnly Property [Inst]() As TagReaderSv
        Get
            If [_inst] Is Nothing Then
                [_inst] = New TagReaderSv()
            End If
            Return [_inst]
        End Get
    End Property

    Private Sub New()
    End Sub
    ' this function will autmatically be called to add 'includes' to all get all calls
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo) ' derived services can override this to autmatically have additional tables like parents childs. etc
    End Sub
    Function SampleFunction() As List(Of TagReader)

        Dim sbu As New TagReader
        With sbu.SqlData
            .OrderAscending(prop.PrimaryKey)
            Return Me.GetListFromQuery(sbu.SqlData)
        End With
    End Function
    ''' <summary>
    ''' The inner join on ZoneSequence leaves out readers that have no zone sequence. No filter or
    ''' ordering is applied.
    ''' </summary>
    Function GetZoneSequences() As List(Of TagReader)
        Dim sbu As New TagReader
        With sbu.SqlData
            With .InnerJoin(prop.ZoneSequence_Parent)

            End With
            Return Me.GetListFromQuery(sbu.SqlData)
        End With
    End Function
    ''' <summary>
    ''' Both outer joins are added on the root query, the Zone one first and then the ZoneSequence
    ''' one. Readers without a zone sequence or zone are still returned.
    ''' </summary>
    Function GetZoneSequencesandZones() As List(Of TagReader)
        Dim sbu As New TagReader
        With sbu.SqlData
            With .OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)

            End With
            With .OuterJoin(prop.ZoneSequence_Parent)

            End With
            Return Me.GetListFromQuery(sbu.SqlData)
        End With
    End Function
End Class
End Namespace
