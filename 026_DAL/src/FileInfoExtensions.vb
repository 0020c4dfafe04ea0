''' <summary>
''' Some fileinfo extensions
''' </summary>
Module FileInfoExtensions
    ''' <summary>
    ''' The path must use backslashes. Each leading "..\" part moves one folder up from baseFile's
    ''' folder, and the rest is appended to the folder reached.
    ''' </summary>
    Public Function GetRelativePathFile(baseFile As IO.FileInfo, path As String) As IO.FileInfo
        ' Generates a new path to a file when given a base file, and a string representing a relative path. 

        Dim dir = baseFile.Directory
        Do Until Not path.StartsWith("..\")
            ' While we're still going back through levels of the file heirrarchy...

            path = path.Remove(0, 3)
            ' Remove one ..\ occurrence from the relative path, going up one folder.
            dir = dir.Parent
        Loop
        path = dir.FullName & "\" & path
        ' Create the new absolute path based on the base file and the relative path. 

        Dim newFile As New IO.FileInfo(path)
        ' Create a FileInfo based on the new path. 

        Return newFile
        ' Return the FileInfo

    End Function

    ''' <summary>
    ''' Appends a directory to the given directory opf a file but still maintains root information if any
    ''' </summary>
    ''' <param name="sourcefi">The original file info</param>
    ''' <param name="sdire">the directory name to append</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AppendToDirectory(ByVal sourcefi As IO.FileInfo, sdire As String, basedirectoryPath As String) As IO.FileInfo

        ' Every occurrence of basedirectoryPath is removed, not just the leading one. For base
        ' C:\base, a file in C:\base\sub and sdire "out", the result is C:\base\out\sub\<name>.
        Dim strrootdir = sourcefi.DirectoryName.Replace(basedirectoryPath, "")

        Dim strTargetDirectory = basedirectoryPath & "\"
        strTargetDirectory &= sdire
        strTargetDirectory = strTargetDirectory & strrootdir & "\"

        strTargetDirectory &= sourcefi.Name
        Dim tfi As New System.IO.FileInfo(strTargetDirectory)

        Return tfi




    End Function


    ''' <summary>
    ''' This copies the contents of a file to another file path replacing all instances of the  sourceClassName
    ''' with the targetClassName
    ''' </summary>
    ''' <param name="sourcefi">The source file</param>
    ''' <param name="Targetfile">The target file path</param>
    ''' <param name="TargetClassName">The class name to replace the offending classname</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Sub CopyFileReplaceText(ByVal sourcefi As IO.FileInfo, Targetfile As String, TargetClassName As String, Optional sourceClassName As String = "TestObject")
        'this copies the contents of one  file to another 
        If sourcefi.Exists Then
            ' An existing target is overwritten. A missing source leaves the target untouched.
            Dim tfi As New System.IO.FileInfo(Targetfile)
            Dim sx = IO.File.ReadAllText(sourcefi.FullName)
            ' Replace is case-sensitive and also changes the name where it appears inside longer
            ' words.
            sx = sx.Replace(sourceClassName, TargetClassName)
            IO.File.WriteAllText(tfi.FullName, sx)
        End If


    End Sub
    ''' <summary>
    ''' Loads a list of strings from a file
    ''' </summary>
    ''' <param name="sourcefi">The file info object to be read</param>
    ''' <returns>A list of strings</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Function GetStringList(ByVal sourcefi As IO.FileInfo) As List(Of String)
        Dim lst As New List(Of String)
        Dim saline As String

        ' ReadLine strips line endings. An empty file gives an empty list.
        Using Str As New System.IO.StreamReader(sourcefi.FullName)
            While Not Str.EndOfStream
                saline = Str.ReadLine
                lst.Add(saline)
            End While
        End Using

        Return lst


    End Function


    ''' <summary>
    ''' Writes a list of strings to a file
    ''' </summary>
    ''' <param name="fi">The destination fileinfo object that will be written to. This will be overwritten if it already exists.</param>
    ''' <param name="lst">The list of strings to be written</param>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()>
    Sub WriteStringstofile(ByVal fi As IO.FileInfo, lst As List(Of String))
        ' This StreamWriter overload replaces any existing file and writes UTF-8.
        Using Str As New System.IO.StreamWriter(fi.FullName)
            For Each str1 In lst
                Str.WriteLine(str1)
            Next
        End Using

    End Sub


    <System.Runtime.CompilerServices.Extension()>
    Public Function Insertatend(ByVal sourcefi As IO.FileInfo, sourcetext As String) As IO.FileInfo

        ' String.Replace throws when Extension is empty, so the file must have an extension. Every
        ' occurrence of the extension text is removed. For "report.txt" and "_1" the result is
        ' "report_1.txt".
        Dim strname = sourcefi.Name.Replace(sourcefi.Extension, "")
        strname &= sourcetext
        strname &= sourcefi.Extension
        Dim strtargetpath = IO.Path.Combine(sourcefi.Directory.FullName, strname)
        Return New IO.FileInfo(strtargetpath)


    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function SetDirectory(ByVal sourcefi As IO.FileInfo, sdirect As String) As IO.FileInfo

        ' An empty sdirect gives a bare file name, which resolves against the working directory.
        Dim strtargetpath = IO.Path.Combine(sdirect, sourcefi.Name)
        Return New IO.FileInfo(strtargetpath)


    End Function
End Module
