' Writes an object of any type to an XML file and reads one back with XmlSerializer, reporting
' failures through a ByRef message string instead of throwing. Writing creates or overwrites the
' file. Reading sets the message and returns the type's default when the file is missing or cannot
' be parsed.
Imports System.IO
Imports System.Xml.Serialization


Namespace Users
''' <summary>
''' A class for writing to and from XML
''' </summary>
Public Class XMLSerialiseHelper

    ''' <summary> Serializes an object to an XML file. </summary>
    ''' <param name="obj">Object</param>

    Public Shared Sub SerailizetoFileCreatNew(Of t)(ByVal path As String, ByVal obj As t, ByRef serr As String)

        Try

            Dim x As New XmlSerializer(GetType(t))

            Using writer As New FileStream(path, FileMode.Create)
                x.Serialize(writer, obj)
            End Using
        Catch ex As Exception
            serr = ex.Message

        End Try
    End Sub


    ''' <summary>
    ''' serr is assigned only on failure, so callers pass an empty string and test it afterwards.
    ''' </summary>
    Public Shared Function DeSerailizeFromFile(Of t)(ByVal path As String, ByRef serr As String) As t
        Try

            If System.IO.File.Exists(path) Then


                Dim x As New XmlSerializer(GetType(t))

                Using writer As New FileStream(path, FileMode.Open)

                    Return CType(x.Deserialize(writer), t)
                End Using
            Else
                serr = "File does not exist"
            End If
        Catch ex As Exception
            serr = ex.Message

        End Try
    End Function



End Class
End Namespace
