' Holds the sensor tables used to find which tables a date range falls in, through one shared,
' lazily created instance. refresh merges all current tables into one, then stores the archived
' tables followed by that current table. Init loads only once. GetSensorDataandArchived uses the
' tables whose range matches to read the data.
Imports DAL.ArchOld.Objects.SqlDirect
Imports SQLLib

Namespace NewStuff
Public Class SensorTableHolder
    Private Shared _inst As SensorTableHolder
    Private _lstSensorTables As List(Of SensorTable)

    Public Shared ReadOnly Property Inst As SensorTableHolder
        Get
            If _inst Is Nothing Then
                _inst = New SensorTableHolder

            End If
            Return _inst
        End Get
    End Property
    Private Sub New()


    End Sub
    Public Sub refresh()
        Dim lstalltable As New List(Of SensorTable)
        ' If loading fails, the previous list stays. Before the first success the error is passed on.
        Try
            lstalltable = SensorTable.DB.GetCurrentTables
        Catch ex As Exception
            If _lstSensorTables Is Nothing Then
                Throw
            End If
            Return
        End Try

        ' With tables A, B and C, C is kept, the max/min values of A and B are folded into it, A
        ' and B are deleted and C is saved. With one table, nothing is deleted or saved.
        Dim st As SensorTable = Nothing
        If lstalltable.Count > 0 Then
            st = lstalltable.Last()
            For Each stx In lstalltable
                If stx IsNot st Then

                    st.SetMaxMins(stx)
                    SensorTable.DB.Delete(stx)
                End If
            Next
            If lstalltable.Count > 1 Then
                SensorTable.DB.SaveObject(st)
            End If
        End If

        If st Is Nothing Then
            ' With no current table, an empty one still ends the list.
            st = New SensorTable
        End If

        Dim lstarch As List(Of SensorTable) = SensorTable.DB.GetArchivedTables
        st.SetfromarchiveList(lstarch)
        _lstSensorTables = New List(Of SensorTable)
        For Each archst In lstarch
            _lstSensorTables.Add(archst)
        Next
        _lstSensorTables.Add(st)
    End Sub


    Public Sub Init()
        If _lstSensorTables Is Nothing Then
            refresh()

        End If
    End Sub

    Public Const MAXRECORDS As Integer = 2000

    Public Function GetTableList(startdate As Date,
                                enddate As Date) As List(Of SensorTable)
        Dim lstRet As New List(Of SensorTable)
        ' Before the first load this gives an empty list instead of failing, so no tables match.
        If _lstSensorTables Is Nothing Then
            _lstSensorTables = New List(Of SensorTable)
        End If
        For Each st In _lstSensorTables
            If st.Contains(startdate, enddate) Then
                lstRet.Add(st)

            End If
        Next
        Return lstRet
    End Function

    Public Function GetSensorDataandArchived(startdate As Date,
                                enddate As Date,
                                lstAnaId As List(Of Integer)) As List(Of DAL.ArchOld.Objects.SqlDirect.SensorDataDirect)

        Dim ltst As List(Of SensorTable) = GetTableList(startdate, enddate)

        Dim lst As List(Of DAL.ArchOld.Objects.SqlDirect.SensorDataDirect) = DAL.ArchOld.ArchivedData.SensorData.SensorDataDirectDualServiceFunctions.Inst.GetSensorDataArchived(startdate, enddate, lstAnaId, ltst)

        Return lst
    End Function

End Class
End Namespace
