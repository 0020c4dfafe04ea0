Imports System.Xml.Serialization
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms

Namespace NmAPPX
Public Class NmSerialser

    Private Shared _reg As NMApp.Registry
    ''' <summary>
    ''' Loaded with ReadAll once on first use. Setting it replaces the instance and so the data
    ''' folder.
    ''' </summary>
    Shared Property Reg As NMApp.Registry
        Get
            If _reg Is Nothing Then
                _reg = Registry.Inst
                _reg.ReadAll()
            End If
            Return _reg
        End Get
        Set(value As NMApp.Registry)
            _reg = value
        End Set
    End Property
    ''' <summary>
    ''' The file sits in SerialDataPath, and a form name is added as a prefix, so "Main" and
    ''' "grid.xml" give "Main_grid.xml". The folder is created and any old file replaced once the new one is written. Exceptions
    ''' are caught and not rethrown, so callers get no sign of failure.
    ''' </summary>
    Public Shared Sub Serialise(obj As Object, filename As String, Optional frmName As String = "")

        Dim path = Reg.SerialDataPath
        If frmName <> "" Then
            path &= "\" & frmName & "_" & filename

        Else
            path &= "\" & filename
        End If

        Dim xs As New CR.Serialisation.XMLSerialise(New FileInfo(path).FullName)
        xs.Serialise(obj)
    End Sub
    Public Shared Sub Serialise(obj As Object, filename As String, Optional frm As Form = Nothing)
        If frm Is Nothing Then
            Serialise(obj, filename, "")
        Else

            Serialise(obj, filename, frm.Name)
        End If
    End Sub
    Public Shared Function Deserialise(Of t)(filename As String, Optional frm As Form = Nothing) As t
        If frm Is Nothing Then
            Return Deserialise(Of t)(filename, "")
        Else
            Return Deserialise(Of t)(filename, frm.Name)
        End If
    End Function
    ''' <summary>
    ''' This uses the same path rule as Serialise. A missing file, a type the serializer rejects or
    ''' unreadable XML all return Nothing, which is the default for value types.
    ''' </summary>
    Public Shared Function Deserialise(Of t)(filename As String, Optional frmName As String = "") As t
        Dim path = Reg.SerialDataPath
        If frmName <> "" Then
            path &= "\" & frmName & "_" & filename
        Else
            path &= "\" & filename
        End If
        Dim ti As t
        Dim xs As XmlSerializer

        Try
            xs = New XmlSerializer(GetType(t))
        Catch ex As Exception
            Return Nothing
        End Try

        If Not File.Exists(path) Then


            Return Nothing
        End If
        Dim xr = XmlReader.Create(path)

        Using xr
            Try
                ti = xs.Deserialize(xr)
            Catch ex As Exception
                Dim s = ex.Message
            End Try


        End Using


        Return ti

    End Function

End Class
End Namespace
