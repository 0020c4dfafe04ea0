' Caches every AnaSensor by primary key, through one shared, lazily created instance. Init fills
' the cache once, and refresh rebuilds it from the database. The cache is then used to name the
' selected sensor categories for report titles and to filter sensor records to the selected, known
' sensors.
Imports DAL.ArchOld.Objects.SqlDirect
Imports DAL.OBJ
Imports System.Linq

Namespace NewStuff
Public Class SensorReportDictionaries
    Private Shared _inst As SensorReportDictionaries
    Public Shared ReadOnly Property Inst As SensorReportDictionaries
        Get
            If _inst Is Nothing Then
                _inst = New SensorReportDictionaries

            End If
            Return _inst
        End Get
    End Property
    Private Sub New()

    End Sub

    Public Sub Init()
        If _dictAna Is Nothing Then
            _dictAna = New Dictionary(Of Integer, AnaSensor)
            refresh()

        End If

    End Sub
    Private _dictAna As Dictionary(Of Integer, AnaSensor)
    Public Sub refresh()
        If _dictAna Is Nothing Then
            _dictAna = New Dictionary(Of Integer, AnaSensor)
        Else
            _dictAna.Clear()
        End If
        Dim lst As List(Of AnaSensor) = AnaSensor.DB.GetallByNamewithCategory
        For Each ana In lst
            ' Add throws if two sensors share a primary key.
            _dictAna.Add(ana.PrimaryKey, ana)
        Next
    End Sub
    Public Function GetanaNames(listint As List(Of Integer)) As String
        Dim ret As String = ""
        Dim countcat As New Dictionary(Of Integer, SensorCategory)
        Dim cnt As Integer
        ' Needs Init first, because _dictAna is Nothing before then. Every known id must be in
        ' the selection. An empty selection with no known sensors also gives "All Sensors".
        If _dictAna.Keys.All(Function(k) listint.Contains(k)) Then
            Return "All Sensors"
        End If
        ' Builds the category names of the selected sensors, without repeats, in the order first
        ' met; ids missing from the cache are skipped. Example: ids 3, 5, 7, where 3 and 7 share
        ' category A and 5 is in B, give "A,B". If none of the ids are known, the result is empty.
        For Each i In listint
            If _dictAna.ContainsKey(i) Then
                Dim ana = _dictAna(i)
                Dim cat = ana.SensorCategory_Parent
                If Not countcat.ContainsKey(cat.PrimaryKey) Then

                    countcat.Add(cat.PrimaryKey, cat)
                    If cnt > 0 Then
                        ret &= "," & cat.CategoryName
                    Else
                        ret = cat.CategoryName
                    End If
                    cnt += 1
                End If
            End If
        Next
        Return ret
    End Function


    Public Function UpdateSensorNamesFilter(lst As List(Of DAL.ArchOld.Objects.SqlDirect.SensorDataDirect), listint As List(Of Integer)) As List(Of DAL.ArchOld.Objects.SqlDirect.SensorDataDirect)
        Dim flst As New List(Of DAL.ArchOld.Objects.SqlDirect.SensorDataDirect)
        ' Keeps only records whose sensor id is both selected and cached, and sets each kept
        ' record's AnaSensor_Parent to the cached sensor, changing the input records.
        For Each sd In lst
            If listint.Contains(sd.AnaSensor_ID) Then
                If _dictAna.ContainsKey(sd.AnaSensor_ID) Then
                    Dim ana = _dictAna(sd.AnaSensor_ID)
                    sd.AnaSensor_Parent = ana
                    flst.Add(sd)
                End If
            End If
        Next
        Return flst
    End Function
End Class
End Namespace
