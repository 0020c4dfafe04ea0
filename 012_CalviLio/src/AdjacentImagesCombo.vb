' Loads the PNG files from the site's configured image path into a shared DevExpress
' ImageCollection and fills an image combo box with one item per loaded image. InitImageList does
' the loading in file-name order and then calls the overridable AddItem and setdropdownrows hooks.
' The two subclasses implement those hooks for a grid repository item and for a standalone
' ImageComboBoxEdit. Updateimage and AddToImagelist move picture data between files or byte arrays
' and the image objects or the collection.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DAL.OBJ
Imports DevExpress.Utils

Public Class ImageFromDirectoryBase
	Protected WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection

	Public Sub New(ImageCollection1 As DevExpress.Utils.ImageCollection)
		Me.ImageCollection1 = ImageCollection1
	End Sub
	''' <summary>
	''' reads the files from directory and converts pics to bytes
	''' </summary>
	''' <param name="ne"></param>
	''' <remarks></remarks>
	Public Sub Updateimage(ne As NMApp.IImagObject)
		' Reads the file named by ne.ImageName in the image directory into ne.ImageBytes. Nothing
		' happens when ne is Nothing or the file is missing, and read errors are shown in a
		' message box.
		Dim IDir As String = SiteInfo.DB.GetSiteInfo.ImagePath
		Dim dir As New IO.DirectoryInfo(IDir)
		If ne IsNot Nothing Then
			Dim fin As New IO.FileInfo(IO.Path.Combine(IDir, ne.ImageName))
			If fin.Exists Then
				Try
					Dim FS As New IO.FileStream(fin.FullName, IO.FileMode.Open)
					FS.Seek(0, IO.SeekOrigin.Begin)
					' The bound is Length - 1 because Visual Basic array bounds are inclusive, so
					' a 1000-byte file gives imgbytes(999), which holds 1000 elements.
					Dim imgbytes(CInt(FS.Length - 1)) As Byte
					FS.Read(imgbytes, 0, FS.Length)
					ne.ImageBytes = imgbytes
					FS.Close()
					FS.Dispose()
				Catch ex As Exception
					MsgBox(ex.Message)
				End Try
			End If
		End If

	End Sub
	Public Overridable Sub InitImageList(ByRef serr As String)
		Try
			' Clears the collection first so that repeated calls do not stack duplicate images,
			' but items already added to the combo are not removed here.
			ImageCollection1.Images.Clear()
			Dim DirectoryInfoPath = SiteInfo.DB.GetSiteInfo().ImagePath
			Dim lst As New List(Of IO.FileInfo)
			' A missing directory is reported through serr and leaves the collection empty; other
			' errors in this method are caught by the outer Try and dropped.
			If Not IO.Directory.Exists(DirectoryInfoPath) Then
				serr = "Directory" & DirectoryInfoPath & " does not exist"
				Exit Sub
			End If
			Dim files As String() = IO.Directory.GetFiles(DirectoryInfoPath, "*.png")

			For Each strFile As String In files
				Dim fin As New IO.FileInfo(strFile)
				lst.Add(fin)
			Next
			' Sorting by name fixes the image order, for example a.png gets index 0 and b.png gets
			' index 1.
			lst.Sort(New fisorter())
			For Each finr In lst
				Try
					Using FS As New IO.FileStream(finr.FullName, IO.FileMode.Open)
					FS.Seek(0, IO.SeekOrigin.Begin)
					Dim imgadd As Image
					' Copying into a new Bitmap detaches the image from the stream, so the file
					' can be closed while the image stays usable.
					Using src As Image = Image.FromStream(FS)
						imgadd = New Bitmap(src)
					End Using
					Dim indx As Integer = ImageCollection1.Images.Add(imgadd)
					' The file name becomes the image key that AddItem later looks up.
					ImageCollection1.Images.InnerImages(indx).Name = finr.Name
					FS.Close()
					End Using
				Catch ex As Exception
					MsgBox(ex.Message)
				End Try
			Next
			Dim imgclct As Images = ImageCollection1.Images

			' Calls AddItem once per key, and the Images collection is passed along so the hook
			' can resolve each key's index.
			For Each nm In imgclct.Keys
				AddItem(nm, imgclct)
			Next
			Me.setdropdownrows()
		Catch ex As Exception
		End Try
	End Sub
	Protected Overridable Sub AddItem(obj As Object, lstimage As Images)

	End Sub
	Protected Overridable Sub setdropdownrows()

	End Sub

	Private Sub Clear()

	End Sub
	''' <summary>
	''' Adds images decoded from each object's ImageBytes, named by ImageName. Objects with no bytes
	''' are skipped, and no combo items are created here.
	''' </summary>
	Public Overridable Sub AddToImagelist(Of t As NMApp.IImagObject)(lst As List(Of t))
		For Each ie In lst

			Try

				Dim bb As Byte() = ie.ImageBytes
				If bb IsNot Nothing Then
					Dim FS As New IO.MemoryStream(bb)
					FS.Seek(0, IO.SeekOrigin.Begin)
					Dim imgadd As Image = Image.FromStream(FS)
					Dim indx As Integer = ImageCollection1.Images.Add(imgadd)
					ImageCollection1.Images.InnerImages(indx).Name = ie.ImageName
					FS.Close()
				End If
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try
		Next

	End Sub
	''' <summary>
	''' Compares FileInfo objects by Name using Visual Basic string comparison, for use with
	''' List.Sort.
	''' </summary>
	Protected Class fisorter
		Implements IComparer(Of IO.FileInfo)

		Public Function Compare(x As IO.FileInfo, y As IO.FileInfo) As Integer Implements IComparer(Of IO.FileInfo).Compare
			If x.Name > y.Name Then
				Return 1
			End If
			If x.Name < y.Name Then
				Return -1
			End If
			Return 0
		End Function
	End Class
End Class
Public Class RitemImagesFromDir
	Inherits ImageFromDirectoryBase
	Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox

	Public Sub New(ImageCollection1 As DevExpress.Utils.ImageCollection, RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox)
		MyBase.New(ImageCollection1)
		Me.RepositoryItemImageComboBox1 = RepositoryItemImageComboBox1
		' Item image indexes refer to this collection, so it must be attached as LargeImages for
		' the pictures to appear.
		Me.RepositoryItemImageComboBox1.LargeImages = Me.ImageCollection1
	End Sub
	Protected Overrides Sub AddItem(obj As Object, lstimage As Images)
		' Each item's value is the image key, and its image index is the key's position in the
		' collection, so the third file in name order gets index 2.
		Dim itm As New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", obj.ToString,
			lstimage.Keys.IndexOf(CStr(obj)))
		Me.RepositoryItemImageComboBox1.Items.Add(itm)
	End Sub
	Protected Overrides Sub setdropdownrows()
		' Sets the row count to the number of images, so every image fits in the drop-down.
		Me.RepositoryItemImageComboBox1.DropDownRows = Me.ImageCollection1.Images.Count
	End Sub
End Class
Public Class ImageCombofromDir
	Inherits ImageFromDirectoryBase
	Friend WithEvents ImageComboBox1 As DevExpress.XtraEditors.ImageComboBoxEdit
	Public Sub New(ImageCollection1 As DevExpress.Utils.ImageCollection, ImageComboBoxEdit1 As DevExpress.XtraEditors.ImageComboBoxEdit)
		MyBase.New(ImageCollection1)
		Me.ImageComboBox1 = ImageComboBoxEdit1
	End Sub
	Protected Overrides Sub AddItem(obj As Object, lstimage As Images)
		Dim itm As New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", obj.ToString,
			lstimage.Keys.IndexOf(CStr(obj)))
		Me.ImageComboBox1.Properties.Items.Add(itm)
	End Sub
	Protected Overrides Sub setdropdownrows()
		Me.ImageComboBox1.Properties.DropDownRows = Me.ImageCollection1.Images.Count
	End Sub
End Class
