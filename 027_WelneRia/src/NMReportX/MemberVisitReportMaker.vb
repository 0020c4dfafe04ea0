' Builds the member visit counts report from visit records in the report window. Getdatasource1
' groups the records by member into MdvGroup objects and keeps only members who reach the minimum
' visit count and sit in a selected, known tier. It then attaches each kept member's tier and
' sorts the result by member name. Init must run first, because it loads the tier dictionary that
' both Getdatasource1 and SetReportIPresentaion read. Each MdvGroup answers member-level questions
' from its first visit record and supplies the CSV row for the attachment.
Imports Dev = DevExpress.XtraReports.UI
Imports DevReportSettings
Imports CodeEx
Imports EmailReportLogic.ERLX
Imports SQLLib
Imports DAL.OBJ
Imports DevExpress.XtraReports.UI
Imports EmailReportLogic.ERLX.DataSource
Imports DevReports
Imports WelneRia.NMReportX

Namespace NMReportX
Public Class MemberVisitReportMaker : Inherits RMakerBase(Of rptMemberVisits)
    ''' <summary>
    ''' All member groups (tiers) keyed by ID, loaded by Init.
    ''' </summary>
    Private _dictmg As Dictionary(Of Object, MemberGroup)
    Private _rps As MemberVisits.RVisPersistInfo

    Public Sub New(ri As ReportInfo)
        MyBase.New
        _rps = New MemberVisits.RVisPersistInfo(ri)
    End Sub

    Public Overrides Sub Init()
        ' The dictionary is loaded only on the first call; later calls reuse it.
        If _dictmg Is Nothing Then
            _dictmg = MemberGroup.DB.GetAllDict
        End If
    End Sub

    Protected Overrides Sub SetReportIPresentaion(rpt As rptMemberVisits)
        Dim str As String
        str = "Minimum of " & _rps.MinVisits.ToString & " visits in period"
        ' If the number of selected tiers equals the number of known groups, the text reads, for
        ' example, "Minimum of 3 visits in period and includes all tiers ". Otherwise the names of
        ' the selected tiers are appended.
        If _rps.TierInts.CSVcount = _dictmg.Count Then
            str &= " and includes all tiers "
        Else
            str &= " and includes only tiers : " & _rps.TierInts.CSVOfnames(_dictmg.Values.ToList)
        End If
        rpt.xrlFilter.Text = str
        MyBase.SetReportIPresentaion(rpt)
    End Sub

    Public Overrides Function GetCSVAttachmentCreator() As GPI.Email.IAttachmentCreator
        Return New CSVAttach(Me)
    End Function

    Public Overrides Function Getdatasource1() As Object

        Dim lst As Generic.Dictionary(Of Object, PresMVD) = MemberVisitData.DB.GetVisits(Of MemberVisitReportMaker.PresMVD)(ReportPeriods.ReportStart, ReportPeriods.ReportEnd, Nothing)
        Dim prmvds As New List(Of MdvGroup)
        ' One group per member ID: the first record for an ID starts its group, and each later
        ' record for that ID is appended to it.
        Dim d As New Dictionary(Of String, MdvGroup)
        For Each mvd As PresMVD In lst.Values
            If Not d.ContainsKey(mvd.Memberid) Then
                d.Add(mvd.Memberid, New MdvGroup(mvd))
            Else
                d(mvd.Memberid).Add(mvd)
            End If
        Next

        For Each prm As MdvGroup In d.Values
            ' Example: with MinVisits 3, a member with 4 visits in a selected tier that exists in
            ' _dictmg is kept. A member with 2 visits, or one in an unselected or unknown tier, is
            ' dropped.
            If prm.Count >= _rps.MinVisits AndAlso _rps.TierInts.ContainsInt(prm.MemberGroup_ID) AndAlso _
                _dictmg.ContainsKey(prm.MemberGroup_ID) Then
                ' The tier is stored on the group's first record, which the Tier column reads
                ' back.
                prm.MemberGroup_parent = _dictmg.Item(prm.MemberGroup_ID)

                prmvds.Add(prm)
            End If
        Next

        ' Sorts by member name in ascending order through MdvGroup.CompareTo.
        prmvds.Sort()
        Return prmvds
    End Function

    Protected Overrides Function GetReportname() As String
        Return "Member Visit Counts"
    End Function

    Protected Overrides Function GetNewRptInfo() As IReportInfo(Of rptMemberVisits)
        Return New rptMemberVisits.ReportInfo
    End Function

    ''' <summary>
    ''' A single visit record; MemberGroup_parent is filled only on the first record of a kept
    ''' member's group.
    ''' </summary>
    Public Class PresMVD : Inherits MemberVisitData : Implements ICSVObject
        Public MemberGroup_parent As MemberGroup

        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                ' Reports the base MemberVisitData type rather than PresMVD.
                Return GetType(MemberVisitData)
            End Get
        End Property

        Public ReadOnly Property MemberGroupName As String
            Get
                ' Returns an empty string when no tier has been attached.
                If MemberGroup_parent IsNot Nothing Then
                    Return MemberGroup_parent.GroupName
                End If
                Return ""
            End Get
        End Property

        Public ReadOnly Property CSVColumns As String Implements ICSVObject.Columns
            Get
                Return "Memberid,Member Name,Tier,Visit Count "
            End Get

        End Property

        Public ReadOnly Property GetCSV As String Implements ICSVObject.CSV
            Get

            End Get

        End Property
        Public ReadOnly Property OneValue As Integer
            Get
                Return 1
            End Get
        End Property

    End Class

    ''' <summary>
    ''' All the visits of one member. The constructor always adds one record, so _lst(0) exists, and
    ''' every member-level property reads from it.
    ''' </summary>
    Public Class MdvGroup : Implements ICSVObject, IComparable(Of MdvGroup)
        Private _lst As List(Of PresMVD)


        Public Property MemberGroup_parent As MemberGroup
            Get
                Return _lst(0).MemberGroup_parent
            End Get

            Set(value As MemberGroup)
                _lst(0).MemberGroup_parent = value
            End Set
        End Property
        Public Sub New(PresMVD As PresMVD)
            _lst = New List(Of PresMVD)
            _lst.Add(PresMVD)
        End Sub


        Friend Sub Add(PresMVD As PresMVD)
            _lst.Add(PresMVD)
        End Sub

        ''' <summary>
        ''' Returns 1, 0 or -1 by comparing MemberName, which gives ascending name order.
        ''' </summary>
        Public Function CompareTo(other As MdvGroup) As Integer Implements IComparable(Of MdvGroup).CompareTo
            'Member Name Ascending alphabetically
            If MemberName > other.MemberName Then Return 1
            If MemberName = other.MemberName Then Return 0
            Return -1
        End Function

        Public ReadOnly Property MemberGroup_ID As Integer
            Get
                Return _lst(0).MemberGroup_ID
            End Get
        End Property

        Public ReadOnly Property Count As Long
            Get
                Return _lst.Count
            End Get
        End Property

        Public ReadOnly Property Memberid As String
            Get
                Return CStr(_lst(0).Memberid)
            End Get
        End Property

        Public ReadOnly Property MemberName As String
            Get
                Return _lst(0).MemberName
            End Get
        End Property

        Public ReadOnly Property Tier As String
            Get
                Return _lst(0).MemberGroupName
            End Get
        End Property

        Public ReadOnly Property CSVColumns As String Implements ICSVObject.Columns
            Get
                Return "Memberid,Member Name,Tier,Visit Count"
            End Get
        End Property

        Public ReadOnly Property GetCSV As String Implements ICSVObject.CSV
            Get
                ' Writes the fields in the same order as CSVColumns; for example, member 42 with 5
                ' visits gives a row that starts "42," and ends ",5".
                Dim s As String = Memberid & ","
                s &= MemberName & ","
                s &= Tier & ","

                s &= Count
                Return s
            End Get
        End Property
    End Class


    Private Class CSVAttach : Inherits CSVAttachCreator

        Public Sub New(rmaker As IReportmaker)
            MyBase.New(rmaker)
        End Sub

        Public Overrides Function GetCSVStringfromlst(lst As IList) As String
            Return MyBase.GetCSVStringfromlst(lst)
        End Function

    End Class
End Class
End Namespace
