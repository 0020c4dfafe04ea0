' Loads machine rows with their zone placement through a single instance created on first use.
Namespace Serv
Public Class PMSiteEGMSv
    Inherits NMService(Of OBJ.PMSiteEGM)
    Private Shared _inst As PMSiteEGMSv

    Private prop As DAL.OBJ.PMSiteEGM.lProp

    Public Shared ReadOnly Property Inst As PMSiteEGMSv
        Get
            If _inst Is Nothing Then _inst = New PMSiteEGMSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.PMSiteEGM.Prop
    End Sub


    Public Function GetParents() As List(Of OBJ.PMSiteEGM)
        Dim sc = GetNewJoin()
        sc.OrderAscending(prop.MachineIDString)
        ' Outer joins keep machines that have no zone sequence or zone; rows are sorted by
        ' MachineIDString.
        sc.OuterJoin(prop.ZoneSequence_Parent).OuterJoin(DAL.OBJ.ZoneSequence.Prop.Zone_Parent)

        Return GetListFromQuery(sc.GetMe)
    End Function


End Class
End Namespace
