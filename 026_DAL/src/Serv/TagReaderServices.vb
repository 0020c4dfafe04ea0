' Reads TagReader rows through NMService, optionally loading each reader's ZoneSequence parent and
' that sequence's Zone. The empty AddToGetAll adds nothing to the base query. Inst creates the
' single instance on first use.
Imports SQLLib.SqlObject
Imports SQLLib
Namespace Serv
Public Class TagReaderServices
    Inherits NMService(Of OBJ.TagReader)
    Private Shared _inst As TagReaderServices

    Public Shared ReadOnly Property Inst() As TagReaderServices
        Get
            If _inst Is Nothing Then
                _inst = New TagReaderServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.TagReader.lProp
    Private Sub New()
        prop = OBJ.TagReader.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)

    End Sub

    Function SampleFunction() As List(Of OBJ.TagReader)
        Dim dataobj As OBJ.TagReader = New OBJ.TagReader
        Dim sqldata As JoinInfo = dataobj.SqlData
        ' Ascending primary key order, so rows come back in key order.
        sqldata.OrderAscending(prop.PrimaryKey)

        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetZoneSequences() As List(Of OBJ.TagReader)
        Dim dataobj As OBJ.TagReader = New OBJ.TagReader
        Dim sqldata As JoinInfo = dataobj.SqlData
        ' Inner join, so readers without a ZoneSequence parent are left out.
        sqldata.InnerJoin(prop.ZoneSequence_Parent)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetZoneSequencesandZones() As List(Of OBJ.TagReader)
        Dim dataobj As OBJ.TagReader = New OBJ.TagReader
        Dim sqldata As JoinInfo = dataobj.SqlData
        ' Both joins are outer, so readers are returned even when the ZoneSequence or its Zone is
        ' missing.
        sqldata.OuterJoin(OBJ.ZoneSequence.Prop.Zone_Parent)
        sqldata.OuterJoin(prop.ZoneSequence_Parent)
        Return GetListFromQuery(dataobj.SqlData)
    End Function


End Class
End Namespace
