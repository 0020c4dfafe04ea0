' Holds the site name and a database-connection flag as a lazily created singleton on top of the
' inherited archiving settings. The first access to Inst builds the instance and runs Init once.
' Init loads the site record from the database and copies its name into SiteName.
' CheckSiteNameChange compares the SiteName property with the stored record, and SaveSiteName
' writes it back.
Imports NMApp
Imports NMApp.Registry
Imports CodeEx.Reg.RegLm
Namespace Settings
Public Class ArchiveandSiteReg
    Inherits Archiving

    Public ISDataBaseConOK As Boolean = True
    Public bwasinit As Boolean

    Private Sub New()

    End Sub
    Private Shared _inst As ArchiveandSiteReg

    ''' <summary>
    ''' Later accesses return the same instance without running Init again.
    ''' </summary>
    Public Shared ReadOnly Property Inst As ArchiveandSiteReg
        Get
            If _inst Is Nothing Then
                _inst = New ArchiveandSiteReg
                _inst.Init()
            End If
            Return _inst
        End Get
    End Property
    Public Sub Init()
        ReadAll()
        Dim si As DAL.OBJ.SiteInfo = Nothing
        ' Any exception from the lookup is swallowed. si then stays Nothing, bwasinit stays False
        ' and SiteName keeps its previous value, so the flag below ends up False.
        Try
            si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
            SiteName = si.SiteName
            bwasinit = True
        Catch ex As Exception

        End Try
        If si IsNot Nothing Then
            ' A record whose primary key is 0 is counted as no usable database row.
            If si.PrimaryKey = 0 Then
                ISDataBaseConOK = False
            Else
                ISDataBaseConOK = True
            End If
        Else
            ISDataBaseConOK = False
        End If

    End Sub
#Region "Sitename"
    Private _SiteName As String
    Public Property SiteName As String
        Get
            Return _SiteName
        End Get
        Set(value As String)
            _SiteName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the text to show the user, or an empty string when there is nothing to report. The
    ''' difference test runs before the empty test. So a stored name "A" with SiteName "" returns
    ''' the re-register prompt, sets allowoverride and sets prevsitename to "A", rather than
    ''' returning the null-name message.
    ''' </summary>
    Public Function CheckSiteNameChange(ByRef allowoverride As Boolean, ByRef prevsitename As String) As String
        Dim si As DAL.OBJ.SiteInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        If si.SiteName <> "" AndAlso si.SiteName <> SiteName Then
            prevsitename = si.SiteName
            allowoverride = True
            Return "If you change the Site Name you will need to re-register the product. Do you wish to continue ?"
        ElseIf SiteName = "" Then
            Return "The Site name should not be null"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Saves only the SiteName column, and skips the write when the stored name already matches.
    ''' </summary>
    Public Sub SaveSiteName()
        Dim si As DAL.OBJ.SiteInfo = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        If SiteName <> si.SiteName Then
            si.SiteName = SiteName
            DAL.OBJ.SiteInfo.DB.SaveObjectOneProperty(si, DAL.OBJ.SiteInfo.Prop.SiteName)
        End If
    End Sub
#End Region
End Class
End Namespace
