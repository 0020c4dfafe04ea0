' Adds an extension that returns a DirectoryInfo for a subfolder of the given directory without
' creating that subfolder.
Imports System.IO
Module DirectoryExtensions
	<Runtime.CompilerServices.Extension>
	Public Function GetAppendedirectory(di As DirectoryInfo, subdir As String) As DirectoryInfo
		Dim ddir = di.Parent.FullName
		ddir = System.IO.Path.Combine(di.FullName, subdir)
		Return New IO.DirectoryInfo(ddir)
	End Function

End Module
