' Extension helpers that build target paths from a file's name and move or copy files into a
' directory, replacing any file of the same name already there.
Imports System.IO
Module FileInfoExtensions
	<Runtime.CompilerServices.Extension>
	Public Function GetApplicationFile(fi As FileInfo, dirpath As String) As String
		Dim path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), dirpath)
		Dim di As New DirectoryInfo(path)
		di.Create()
		Return System.IO.Path.Combine(di.FullName, fi.Name)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function GetAppendedirectory(fi As FileInfo, dir As String) As DirectoryInfo
		Return New DirectoryInfo(Path.Combine(fi.DirectoryName, dir))
	End Function

	<Runtime.CompilerServices.Extension>
	Public Sub MoveToDirOverwrite(fi As FileInfo, dir As DirectoryInfo)
		Dim fullfilename = System.IO.Path.Combine(dir.FullName, fi.Name)

		' The existing target is deleted first because FileInfo.MoveTo throws when the destination
		' exists; after the move, fi points at the new location.
		If IO.File.Exists(fullfilename) Then
			IO.File.Delete(fullfilename)
		End If
		fi.MoveTo(fullfilename)
	End Sub
	<Runtime.CompilerServices.Extension>
	Public Sub CopyToDirOverwrite(fi As FileInfo, dir As DirectoryInfo)
		Dim fullfilename = System.IO.Path.Combine(dir.FullName, fi.Name)

		If IO.File.Exists(fullfilename) Then
			IO.File.Delete(fullfilename)
		End If
		fi.CopyTo(fullfilename, True)
	End Sub

	<Runtime.CompilerServices.Extension>
	Public Function Combine(fi As IO.FileInfo, dir As IO.DirectoryInfo) As IO.FileInfo
		Dim Fullfilename = System.IO.Path.Combine(dir.FullName, fi.Name)
		Return New IO.FileInfo(Fullfilename)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function Combine(fi As IO.FileInfo, dir As String) As IO.FileInfo
		Dim Fullfilename = System.IO.Path.Combine(dir, fi.Name)
		Return New IO.FileInfo(Fullfilename)
	End Function

	<Runtime.CompilerServices.Extension>
	Public Function NameNoExtension(fi As FileInfo) As String

		Dim ext As String = fi.Extension

		' Cuts as many characters from the end as the extension holds, so report.tar.gz gives
		' report.tar and a name without an extension comes back unchanged.
		Return fi.Name.Remove(fi.Name.Length - ext.Length, ext.Length)

	End Function
End Module
