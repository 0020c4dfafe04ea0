' Holds a shared writer for images and rows, built on RegConnectData for paths. GetImage
' re-encodes an image file to bytes, SaveFRImage and SaveImage write images to disk, and
' Saveobject inserts a SavingObject row. SaveImage chains these steps: it gets a path for the
' incident, inserts a CompImageL row holding that path, then writes the bitmap. Failures are
' reported through the ByRef serr string instead of exceptions. Only GetImage clears serr on
' success, so after SaveImage it holds the message of the last failing step.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports CompAPI.Database.Connection
Imports CompAPI.Database.DeserialObjects
Imports CompAPI.Database.LogicObjects

Namespace Database
    Namespace Objectsavers

        Class ObjectSaver
            Private Shared _inst As ObjectSaver
            ''' <summary>
            ''' The constructor is Private, so every caller shares this one lazily created instance.
            ''' </summary>
            Friend Shared ReadOnly Property Inst As ObjectSaver
                Get
                    If _inst Is Nothing Then
                        _inst = New ObjectSaver
                    End If
                    Return _inst
                End Get
            End Property
            Private _reg As RegConnectData

            Private Sub New()
                _reg = New RegConnectData
            End Sub

            ''' <summary>
            ''' Decodes the file into a Bitmap and re-encodes it in the format its extension names.
            ''' An extension outside bmp, jpg, jpeg and png writes nothing and returns an empty
            ''' array with serr cleared. A missing file or any exception returns Nothing with a
            ''' message in serr.
            ''' </summary>
            Public Function GetImage(ImageLocation As String, ByRef serr As String) As Byte()
                Try
                    Dim fi As New IO.FileInfo(ImageLocation)
                    If fi.Exists Then
                        Using rff As Bitmap = New Bitmap(fi.FullName)
                        Using newms As New IO.MemoryStream
                            ' FileInfo.Extension includes the leading dot, unlike the
                            ' photofiletype values compared in SaveImageAtPath.
                            Select Case LCase(fi.Extension)
                                Case ".bmp"
                                    rff.Save(newms, Imaging.ImageFormat.Bmp)
                                Case ".jpeg", ".jpg"
                                    rff.Save(newms, Imaging.ImageFormat.Jpeg)
                                Case ".png"
                                    rff.Save(newms, Imaging.ImageFormat.Png)
                            End Select
                            serr = ""
                            Return newms.ToArray
                        End Using
                        End Using
                    Else
                        serr = "File Not Found at " & ImageLocation
                        Return Nothing
                    End If

                Catch ex As Exception
                    serr = ex.Message
                End Try
                Return Nothing
            End Function
            ''' <summary>
            ''' path for non facer service images
            ''' </summary>
            Friend Function GetHttPath(fi As FileInfo) As String
                ' For a file named a.png the result is HTTPImagePath & "/a.png"; _reg is assigned
                ' in the constructor, so ss is only left Nothing if _reg is cleared.
                Dim ss As String
                If _reg IsNot Nothing Then
                    ss = _reg.HTTPImagePath & "/" & fi.Name
                End If
                Return ss
            End Function
            Friend Function FacialRecHTTPImagePath() As String
                Return _reg.FacialRecHTTPImagePath
            End Function
            Public Function GetfacialrecImagePath(ii As ImageInfo) As String
                Return _reg.GetFacialRevImagepath(ii.UniqueId, ii.imageType)
            End Function
            Public Sub SaveFRImage(ii As ImageInfo)
                ' imagedata must be valid base64; FromBase64String throws otherwise, and this
                ' method does not catch the exception.
                Dim binaryDatatarget As Byte() = Convert.FromBase64String(ii.imagedata)
                ' The computed path is stored back on ii so the caller can read where the file
                ' went.
                ii.Path = _reg.GetFacialRevImagepath(ii.UniqueId, ii.imageType)
                SaveImageAtPath(ii.Path, binaryDatatarget, ii.imageType, ii.serr)
            End Sub

            Private Sub SaveImageAtPath(path As String, photo() As Byte, photofiletype As String, ByRef serr As String)
                Dim fi As New IO.FileInfo(path)
                ' This runs before the Try, so a failure to create the directory reaches the
                ' caller as an exception rather than through serr; Create does nothing when the
                ' directory already exists.
                fi.Directory.Create()
                Try
                    ' Png is kept when photofiletype matches none of the cases.
                    Dim iFmt As Imaging.ImageFormat = Imaging.ImageFormat.Png
                    Using ms As New MemoryStream(photo)
                        Using bm As New Bitmap(ms)
                        ' The type is compared without a leading dot and is case-insensitive, so
                        ' "JPG" selects Jpeg.
                        Select Case LCase(photofiletype)
                            Case "bmp"
                                iFmt = Imaging.ImageFormat.Bmp
                            Case "jpeg", "jpg"
                                iFmt = Imaging.ImageFormat.Jpeg
                            Case "png"
                                iFmt = Imaging.ImageFormat.Png
                        End Select
                        bm.Save(fi.FullName, iFmt)
                        End Using
                    End Using
                Catch ex As Exception
                    serr = ex.Message
                End Try
            End Sub
            Public Sub SaveImage(CompIncindent_ID As Long, photo As Byte(), photofiletype As String, ByRef serr As String)
                Dim Location As String
                ' GetImagepath may set serr, but execution continues whatever it reports.
                Location = _reg.GetImagepath(CompIncindent_ID, photofiletype, serr)
                Dim Icobj As New CompImageL()
                Icobj.FileLocation = Location
                ' Saveobject replaces this ID with the SCOPE_IDENTITY result unless CompImageL's
                ' Insertpk is True.
                Icobj.ID = CompIncindent_ID
                ' The row is inserted before the file is written, and a failed write is reported
                ' only through serr.
                Saveobject(Icobj, serr)
                SaveImageAtPath(Location, photo, photofiletype, serr)
            End Sub

            Public Sub Saveobject(obj As SavingObject, ByRef serr As String)
                ' The connection is disposed by the Using block only when it opened.
                Dim con = ConnnectionService.GetNewsqlconOpen
                Dim cmd As New SqlClient.SqlCommand
                ' The object builds the INSERT text and its parameters before the connection is
                ' attached.
                obj.UpdateCommand(cmd)
                cmd.Connection = con
                If con.State = ConnectionState.Open Then
                    Using con
                        Try
                            Debug.Print(cmd.GetsqlRaw)
                            ' When Insertpk is False, the command ends with SELECT
                            ' SCOPE_IDENTITY(), and ExecuteScalar returns the new identity as the
                            ' object's ID. When it is True, the caller-supplied key is kept and no
                            ' result is read.
                            If obj.Insertpk = False Then
                                obj.ID = CLng(cmd.ExecuteScalar)
                            Else
                                cmd.ExecuteNonQuery()
                            End If
                        Catch ex As Exception
                            serr = ex.Message
                        End Try
                    End Using
                Else
                    serr = "Not Connected"
                End If
            End Sub

        End Class

    End Namespace
End Namespace
