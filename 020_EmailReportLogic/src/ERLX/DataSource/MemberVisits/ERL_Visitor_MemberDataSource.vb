' Builds and stores the saved settings for the RIvsitors report: a minimum visit count and a
' comma-separated list of member-group keys. RVisPersistInfo keeps both in fields inherited from
' ReportInfo and saves them per form name through the nested PersistInfoSXML, which Deserialise
' turns back into a new RVisPersistInfo. PresMemberGroup wraps MemberGroup so groups can be listed
' by name and picked to fill the key list.
Imports DAL.OBJ

Namespace ERLX.DataSource.MemberVisits

    Public Class RVisPersistInfo
        Inherits ReportInfo

        Public Sub New()
            ReportType = NMApp.Reports.ReportTypes.RIvsitors
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one does not set ReportType; everything comes
        ''' from what DBCopymeToTarget copies over.
        ''' </summary>
        Public Sub New(ri As DAL.OBJ.ReportInfo)
            ri.DBCopymeToTarget(Me)
        End Sub

        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(DAL.OBJ.ReportInfo)

            End Get

        End Property

        ''' <summary>
        ''' MinVisits has no storage of its own: it reads and writes the inherited ReservedInt, so
        ''' anything else that sets ReservedInt changes it too.
        ''' </summary>
        Public Property MinVisits As Integer
            Get
                Return ReservedInt
            End Get

            Set(value As Integer)
                ReservedInt = value
            End Set
        End Property


        Public Overrides Property TierInts As String
            Get
                Return MyBase.TierInts
            End Get
            Set(value As String)
                MyBase.TierInts = value
            End Set
        End Property

        ''' <summary>
        ''' Parsed again from _TierInts on every read, so it always shows the result of the latest
        ''' SetDefaults, SetierinstFrom or TierInts assignment.
        ''' </summary>
        Public ReadOnly Property Tierlist As List(Of Integer)
            Get
                Return _TierInts.GetCSVIntList
            End Get
        End Property


        ''' <summary>
        ''' Takes every group in the list, selected or not, for example keys 2, 4 and 9 give
        ''' "2,4,9"; an empty list leaves _TierInts as it was.
        ''' </summary>
        Public Sub SetDefaults(lst As List(Of PresMemberGroup))

            MinVisits = 5

            For i As Integer = 0 To lst.Count - 1

                If i = 0 Then
                    _TierInts = lst(i).PrimaryKey
                Else
                    _TierInts &= "," & lst(i).PrimaryKey
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only MinVisits, TierInts and ReportType reach the file, through the PersistInfoSXML
        ''' copy; frmname keeps each form's settings apart under the same file name.
        ''' </summary>
        Public Sub Serialise(frmname As String)
            Dim pi As New PersistInfoSXML(Me)
            NMApp.NmAPPX.NmSerialser.Serialise(pi, "RVisitInfoSXML.xml", frmname)
        End Sub

        ''' <summary>
        ''' Returns Nothing when no settings were stored for that form, so callers must handle that
        ''' case.
        ''' </summary>
        Public Shared Function Deserialise(frmname As String) As RVisPersistInfo
            Dim pi = NMApp.NmAPPX.NmSerialser.Deserialise(Of PersistInfoSXML)("RVisitInfoSXML.xml", frmname)
            If pi IsNot Nothing Then
                Return pi.GetriPersist
            Else
                Return Nothing
            End If
        End Function


        ''' <summary>
        ''' Keeps only groups with DisplaySelected set. For example, keys 1, 2 and 3 with 1 and 3
        ''' selected give "1,3"; a Nothing list or no selection gives an empty string.
        ''' </summary>
        Public Sub SetierinstFrom(lst As List(Of PresMemberGroup))
            Dim textTo As String = ""

            If lst IsNot Nothing Then
                For Each dbm In lst
                    If dbm.DisplaySelected Then
                        If textTo = "" Then
                            textTo = dbm.PrimaryKey.ToString
                        Else
                            textTo = textTo & "," & dbm.PrimaryKey.ToString
                        End If
                    End If
                Next
            End If
            _TierInts = textTo

        End Sub

        Public Class PersistInfoSXML

            Public Sub New()
                ReportType = NMApp.Reports.ReportTypes.RIvsitors
            End Sub

            Public Sub New(ri As RVisPersistInfo)
                ReportType = NMApp.Reports.ReportTypes.RIvsitors
                ReportType = NMApp.Reports.ReportTypes.RIvsitors
                MinVisits = ri.MinVisits
                TierInts = ri.TierInts
            End Sub

            Public Property MinVisits As Integer

            Public Property TierInts As String

            Public Property ReportType As NMApp.Reports.ReportTypes

            ''' <summary>
            ''' ReportType is always forced to RIvsitors here, whatever value was stored.
            ''' </summary>
            Public Function GetriPersist() As RVisPersistInfo
                Dim ri As New RVisPersistInfo
                ri.ReportType = NMApp.Reports.ReportTypes.RIvsitors
                ri.MinVisits = MinVisits
                ri.TierInts = TierInts
                Return ri
            End Function
        End Class

    End Class


    Public Class PresMemberGroup
        Inherits MemberGroup

        'Our Pres part of TierGroup this is not ment to be a Table in Our Db, it is a copy of Visits group only.
        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(DAL.OBJ.MemberGroup)
            End Get

        End Property


        ''' <summary>
        ''' SetierinstFrom reads the inherited DisplaySelected, not this property.
        ''' </summary>
        Public Property IsSelected As Boolean

        ''' <summary>
        ''' Returns GroupName so that lists bound to these objects show the group name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return GroupName
        End Function

    End Class

End Namespace
