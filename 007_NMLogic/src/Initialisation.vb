' Holds small serialisable types that save a font and a form layout (split view, splitter position
' and chosen zones) to a binary file. Also holds one-off startup routines that prepare data:
' filling in the log path, backfilling machine group fields, importing image files into the
' database and retyping old sensor connections. Each routine is a separate shared or singleton
' call that reads records through the data layer, changes them and saves them back.
Imports System.ServiceProcess
Imports ADebug

''' <summary>
''' Keeps a Font's parts as plain values so it can be serialised; GetFont builds a new Font from
''' them.
''' </summary>
<Serializable>
Public Class FontInfo
    Public Property FontName As String
    Public Property fstyle As Integer
    Public Property fsize As Integer
    Public Property gunit As Integer
    Sub New()
    End Sub

    Sub New(fnt As Font)
        Me.FontName = fnt.Name
        ' fsize is an Integer, so a fractional size is rounded on assignment: 9.75 is stored as 10
        ' and comes back from GetFont as 10.
        Me.fsize = fnt.Size
        ' Style and unit are stored as their enum integer values and cast back in GetFont.
        fstyle = fnt.Style
        gunit = fnt.Unit
    End Sub

    Function GetFont() As Font
        Return New Font(Me.FontName, Me.fsize, Me.fstyle, Me.gunit)
    End Function

End Class

<Serializable>
Public Class FormInfo
    Public FI As FontInfo
    Public IsSplitView As Boolean = False
    Public splitterdistance As Single = 0.5
    Private _dictZones As New Dictionary(Of Integer, ZoneNameNum)

    ''' <summary>
    ''' Shared by every instance, so all FormInfo objects save to and load from the same
    ''' GridInfo.dat.
    ''' </summary>
    Shared _ser As New CR.Serialisation.BinarySerialiser("GridInfo.dat")

    Sub New()
    End Sub


    ''' <summary>
    ''' Stores the caller's dictionary itself, so later changes the caller makes to it show up here.
    ''' </summary>
    Sub setZoneDict(dictZ As Dictionary(Of Integer, NMLogic.FormInfo.ZoneNameNum))
        _dictZones = dictZ
    End Sub


    ReadOnly Property dictZones As Dictionary(Of Integer, ZoneNameNum)
        Get
            Return _dictZones
        End Get
    End Property

    Sub Serialise()
        _ser.Serialise(Me)
    End Sub

    Shared Function Deserialise() As FormInfo
        Return _ser.DeSerialise(Of FormInfo)()
    End Function

    ''' <summary>
    ''' An empty list is returned when the dictionary is Nothing, which setZoneDict can cause.
    ''' </summary>
    Function getPks() As List(Of Integer)

        Dim lst As New List(Of Integer)

        If Me.dictZones IsNot Nothing Then
            For Each p In Me.dictZones.Values
                lst.Add(p.Primarykey)
            Next
        End If
        Return lst
    End Function

    ''' <summary>
    ''' Each name is followed by a comma and the last comma is removed, so zones "A" and "B" give
    ''' "A,B," and then "A,B". No zones gives "".
    ''' </summary>
    Function GetZoneNames() As String
        Dim s = ""
        If Me.dictZones IsNot Nothing Then
            For Each p In Me.dictZones.Values
                s &= p.Name & ","
            Next

            If s.Length > 0 Then
                Return s.Remove(s.Length - 1)
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Holds a snapshot of a zone's key and name. The interface members are private, so they can be
    ''' reached only through the interface.
    ''' </summary>
    <Serializable>
    Public Class ZoneNameNum
        Implements CR.INamePrimaryKey
        Public Primarykey As Integer
        Public Name As String
        Sub New(zn As DAL.OBJ.Zone)

            Primarykey = zn.PrimaryKey
            Name = zn.ZoneName
        End Sub

        Private Property strname As String Implements CR.INamePrimaryKey.Name
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property

        Private Property _PrimaryKey As Integer Implements CR.INamePrimaryKey.PrimaryKey
            Get
                Return Primarykey
            End Get
            Set(value As Integer)
                Primarykey = value
            End Set
        End Property
    End Class

End Class


Public Class Initialisation
    Protected _FormDelegate As DORMERIX.Utilities.Actionsider

    Public Class SQLServiceNotRunningException
        Inherits Exception
        Sub New(servicename As String)
            MyBase.New(servicename & " is not running on startup")
        End Sub
        Sub New(servicename As String, serr As String)
            MyBase.New(servicename & " is not running on startup " & serr)
        End Sub
    End Class

    ''' <summary>
    ''' Runs only while the registry log path is empty; in that case the site's service log path is
    ''' copied into it.
    ''' </summary>
    Shared Sub InitDebugDirectoryIfNotinReg()
        If NMApp.Registry.Inst.LogFilePath = "" Then
            Dim si = DAL.OBJ.SiteInfo.DB.GetSiteInfo

            NMApp.Registry.Inst.LogFilePath = si.ServiceLogFilePath
        End If
    End Sub



End Class

Namespace Init

    Public Class GeneralInit

        Shared Sub InitSeviceDevicesIgnoreOnlineStatus()
            DAL.OBJ.ServiceDevice.DB.ZInitIgnoreOnlineStatus()
        End Sub

        Shared Sub InitPlayeralertType()
            DAL.OBJ.NotifyEvent.DB.InitPlayerAlertTypes()
        End Sub

        ''' <summary>
        ''' Runs two passes. The first gives every group with an empty NFC tag id the text of its
        ''' cancel machine id. The second copies the acknowledge state from the cancel parent
        ''' wherever a parent exists. Each pass saves only the property it changed.
        ''' </summary>
        Shared Sub AddDataToMachineGroups()
            Dim lst = DAL.OBJ.NotifyMachineGroup.DB.GetNullTagids
            For Each mg In lst
                ' A Nothing tag id also equals "" in VB, so null ids are filled as well.
                If mg.NFCTagId = "" Then
                    mg.NFCTagId = mg.CancelMachineID.ToString
                    mg.SaveOneProperty(DAL.OBJ.NotifyMachineGroup.Prop.NFCTagId)
                End If
            Next
            lst = DAL.OBJ.NotifyMachineGroup.DB.GetNullSetacknowledgeStatewihcancelparent()
            For Each mg In lst
                If mg.CMCancel_Parent Is Nothing = False Then
                    mg.SetAcknowlegedState = mg.CMCancel_Parent.SetAcknowlegedState

                    mg.SaveOneProperty(DAL.OBJ.NotifyMachineGroup.Prop.SetAcknowlegedState)
                End If
            Next

        End Sub

        Shared Sub UpdateEscalationUserGroupPks()
            DAL.OBJ.Escalation.DB.SetUserGroupPKs()

        End Sub
    End Class

    Public Class ImageInit
        ''' <summary>
        ''' Imports every file in the site image folder whose name is not yet stored as a client
        ''' image. It returns early on a client install or when the folder does not exist.
        ''' </summary>
        Shared Sub InitClientImages(debugger As DebugSettings.IDebugWriter)

            If NMApp.Registry.Inst.IsMainAppClient Then Exit Sub 'only run at the server end


            Dim si = DAL.OBJ.SiteInfo.DB.GetSiteInfo

            Dim imdir As New System.IO.DirectoryInfo(si.ImagePath)
            If imdir.Exists = False Then Exit Sub

            Dim dictimages As New Dictionary(Of String, DAL.OBJ.ClientImage)
            'don use get image bytes as slow
            For Each p In DAL.OBJ.ClientImage.DB.Getall
                ' If the database holds a name twice, only the first record is kept; the lookup
                ' needs only the names.
                If dictimages.ContainsKey(p.ImageName) = False Then
                    dictimages.Add(p.ImageName, p)
                End If
            Next

            For Each f In imdir.GetFiles
                ' The try is per file, so one unreadable file is logged and the rest are still
                ' imported.
                Try
                    If dictimages.ContainsKey(f.Name) = False Then
                        GetImageSave(f)
                    End If
                Catch ex As Exception
                    debugger.WriteEX("InitClientImages", ex)
                End Try
            Next

        End Sub

        Private Shared Sub GetImageSave(fl As System.IO.FileInfo)
            Dim fs As New System.IO.FileStream(fl.FullName, IO.FileMode.Open)
            fs.Seek(0, IO.SeekOrigin.Begin)

            Dim im = New DAL.OBJ.ClientImage
            im.ImageName = fl.Name
            ' A VB array bound is the highest index, so Length - 1 gives exactly Length bytes; an
            ' empty file gives an empty array.
            Dim bytes(fs.Length - 1) As Byte

            fs.Read(bytes, 0, fs.Length)

            ' The stream is closed before the save, so the file is released even if the database
            ' save fails.
            fs.Close()

            im.ImageBytes = bytes


            DAL.OBJ.ClientImage.DB.SaveObject(im)

        End Sub

    End Class

End Namespace

Public Class InitDBFixUpgrade

#Region "Singleton"
    Private Shared _inst As InitDBFixUpgrade

    Public Shared ReadOnly Property Inst As InitDBFixUpgrade
        Get

            If _inst Is Nothing Then
                _inst = New InitDBFixUpgrade
            End If

            Return _inst
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Converts every connection of the old sensor type into a service device database connection
    ''' that targets Sensor, saving each one. Once saved, these records no longer carry the old
    ''' type.
    ''' </summary>
    Sub FixOldSensorConnects()
        Dim cons = DAL.OBJ.NMConnection.DB.GetConnectionsByType(NMApp.ConnectionType.Sen)

        For Each con In cons
            con.ConnectionType = NMApp.ConnectionType.ServiceDeviceDBConn 'rename to db conn
            con.Target = NMApp.ConnectionTargets.Sensor

            DAL.OBJ.NMConnection.DB.SaveObject(con)
        Next

    End Sub

End Class
