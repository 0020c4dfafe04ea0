' Base class for saving lists of keyed, cloneable objects to binary files in the site's map file
' directory and loading them back. Keys are set to zero on each clone before writing and on each
' item after reading, so loaded items are saved as new records through SaveAll. Subclasses supply
' the file extension, a warning text and the save step; NESerialiser does this for notify events
' with "nff".
Imports DAL.OBJ
Imports System.IO
Imports ModBusDevices
Imports System.IO.Ports
Imports CR
Imports Modem.AT

Public MustInherit Class Serialiser(Of t As {GPI.IPK, ICloneable})
    Implements ISerialiser
    ''' <summary>
    ''' The directory is looked up once and cached; an empty MapFileDirectory makes every call look
    ''' it up again.
    ''' </summary>
    Private _sDir As String = ""
    ''' <summary>
    ''' One serialiser object is shared by all calls, so its Path is set just before each read or
    ''' write.
    ''' </summary>
    Public _ser As New CR.Serialisation.BinarySerialiser("")

    Public MustOverride ReadOnly Property FileExtension() As String
    Public MustOverride Function GetWarning() As String Implements ISerialiser.GetWarning
    Public MustOverride Sub SaveAll(lst As IList) Implements ISerialiser.SaveAll

    Public Sub Serialise(ByVal lst As IList, ByVal shortfilename As String) Implements ISerialiser.Serialise
        Dim newLst As New List(Of t)
        For Each item As t In lst
            Dim tnew As t = item.Clone
            tnew.PrimaryKey = 0
            newLst.Add(tnew)
        Next
        Dim sFullname = GetFullFilename(shortfilename)
        _ser.Path = sFullname
        _ser.Serialise(newLst)
    End Sub

    Private Sub getDirectory()
        If (_sDir = "") Then
            Dim si = SiteInfo.DB.GetSiteInfo
            _sDir = si.MapFileDirectory
        End If
    End Sub

    Public Function Deserialise(ByVal shortfilename As String) As IList Implements ISerialiser.Deserialise
        Dim sFullname = GetFullFilename(shortfilename)
        _ser.Path = sFullname
        Dim lst As List(Of t) = _ser.DeSerialise(Of List(Of t))()
        For Each item As t In lst
            item.PrimaryKey = 0
        Next
        Return lst

    End Function

    Private Overloads Function GetFullFilename(ByVal shortfilename As String) As String
        getDirectory()
        ' Short name "groups" with extension "nff" gives "groups.nff" inside the map file
        ' directory.
        Return IO.Path.Combine(_sDir, shortfilename & "." & Me.FileExtension())
    End Function
    Public Function FileExists(ByVal shortfilename As String) As Boolean Implements ISerialiser.FileExists
        Return File.Exists(GetFullFilename(shortfilename))
    End Function
    Public Function getallFileNames() As List(Of String) Implements ISerialiser.getallFileNames
        getDirectory()
        Return FileUtility.GetallShortFileNames(_sDir, "." & Me.FileExtension, True)
    End Function

End Class
Public Class NESerialiser
    Inherits Serialiser(Of NotifyEvent)
    Public Overrides ReadOnly Property FileExtension() As String
        Get
            Return "nff"
        End Get
    End Property

    Public Overrides Function GetWarning() As String
        Return "This will delete all you Notification events and linking to escalations as notification groups"
    End Function
    ''' <summary>
    ''' Each event is saved on its own; the zero keys set on loading make them new rows.
    ''' </summary>
    Public Overrides Sub SaveAll(lst As IList)
        For Each tt As NotifyEvent In lst
            NotifyEvent.DB.SaveObject(tt)
        Next tt
    End Sub

End Class
