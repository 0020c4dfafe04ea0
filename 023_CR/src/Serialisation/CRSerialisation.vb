' Saves objects to a file path and loads them back, using either BinaryFormatter or XmlSerializer.
' Both classes hold a path set through a constructor or Path, and they report failures through
' serr instead of throwing. Loading a missing file returns Nothing. The XML writer goes through a
' temporary file, so the target is replaced only after a complete write. FileNameXmlser fixes the
' XML type to String.
Option Strict On
Option Explicit On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Namespace Serialisation
Public Class BinarySerialiser
    ''' <summary>
    ''' Holds the message of the latest failure. No method here clears it, so read it right after a
    ''' call and reset it yourself.
    ''' </summary>
    Public Property serr As String = ""
    Protected _Path As String = ""
    Public Sub New()
    End Sub
    Public Sub New(ByVal path As String)
        _Path = path
    End Sub
    Public Overridable Property Path() As String
        Get
            Return _Path
        End Get
        Set(ByVal value As String)
            _Path = value
        End Set
    End Property
    Public Sub Serialise(ByVal obj As Object)
        Try
            ' Creates the parent folder if needed; FileMode.Create overwrites an existing file.
            Dim fi As New System.IO.FileInfo(_Path)
            fi.Directory.Create()
            Using fstream = New FileStream(_Path, FileMode.Create)
                Dim bf As New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
                bf.Serialize(fstream, obj)


            End Using    'file disposed


        Catch ex As SerializationException
            serr = ex.Message
        Catch ex As Exception
            serr = ex.Message
        End Try
    End Sub
    Public Function DeSerialise(Of t As Class)() As t
        If System.IO.File.Exists(_Path) Then
            Try
                Using fstream = New FileStream(_Path, FileMode.Open, FileAccess.Read)
                    Dim bf As New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
                    fstream.Position = 0 'pos after save should be zero anyway
                    Dim obj As Object = bf.Deserialize(fstream)
                    ' TryCast gives Nothing when the stored object is not a t, and serr is left
                    ' unchanged.
                    Return TryCast(obj, t)
                End Using
            Catch ex As Exception
                serr = ex.Message
            End Try
            Return Nothing
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Meant for value types, which the Class constraint on DeSerialise excludes. obj is set only
    ''' when True is returned; a missing file, a read error or a failed conversion to t returns
    ''' False.
    ''' </summary>
    Public Function DeSerialiseNonClass(Of t)(ByRef obj As t) As Boolean
        If System.IO.File.Exists(_Path) Then
            Try
                Using fstream = New FileStream(_Path, FileMode.Open, FileAccess.Read)
                    Dim bf As New BinaryFormatter(Nothing, New StreamingContext(StreamingContextStates.File))
                    obj = CType(bf.Deserialize(fstream), t)
                    Return True
                End Using
            Catch ex As Exception
                serr = ex.Message
            End Try
        End If
        Return False
    End Function
End Class
Public Class XMLSerialise
    Protected _path As String
    Sub New()
    End Sub
    Sub New(ByVal path As String)
        _path = path
    End Sub
    Public Property Path() As String
        Get
            Return _path
        End Get
        Set(ByVal value As String)
            _path = value
        End Set
    End Property
    ''' <summary>
    ''' The error text of the last Serialise or Deserialise call; each call clears it first.
    ''' </summary>
    Public Property serr As String
    Public Sub Serialise(ByVal obj As Object)
        serr = ""
        Try
            Dim fi As New System.IO.FileInfo(Path)
            fi.Directory.Create()
            Dim writer As New XmlSerializer(obj.GetType())
            ' For the path "settings.xml", the data goes to "settings.xml.tmp" first, so a failed
            ' write leaves the existing file untouched.
            Using file As TextWriter = New StreamWriter(_path & ".tmp")
                writer.Serialize(file, obj)

            End Using
            If File.Exists(_path) Then
                ' Replace needs the target to exist, so a first save moves the temp file into
                ' place instead.
                File.Replace(_path & ".tmp", _path, Nothing)
            Else
                File.Move(_path & ".tmp", _path)
            End If
        Catch ex As Exception
            serr = ex.Message
            Try
                If File.Exists(_path & ".tmp") Then File.Delete(_path & ".tmp")
            Catch
            End Try
        End Try
    End Sub
    Public Function Deserialise(Of t)() As t
        serr = ""
        Dim ser As XmlSerializer
        Try
            ' A type that XmlSerializer cannot handle returns Nothing without setting serr.
            ser = New XmlSerializer(GetType(t))
        Catch ex As Exception
            Return Nothing
        End Try
        If Not File.Exists(_path) Then
            Return Nothing
        End If
        ' Returns Nothing for a missing file or a failed read; for a value-type t, that is its
        ' default value.
        Dim reader As XmlReader = XmlReader.Create(_path)
        Using reader
            Try
                Return CType(ser.Deserialize(reader), t)
            Catch ex As Exception
                serr = ex.Message
            End Try
        End Using
        Return Nothing
    End Function
End Class
Public Class FileNameXmlser
    Inherits XMLSerialise
    Sub New(ByVal path As String)
        MyBase.New(path)
    End Sub
    Sub New()
        ' Without a path, the file is "FileName", relative to the current directory.
        MyBase.New("FileName")
    End Sub
    Public Function Deserialise() As String
        Return MyBase.Deserialise(Of String)()
    End Function
End Class
End Namespace
