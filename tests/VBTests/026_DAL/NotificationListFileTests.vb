Imports DAL.OBJ
Imports Xunit

Namespace DALTests

    ''' <summary>
    ''' The notification list save and restore of the back office (frmSerialiseLst, frmDesrialise):
    ''' NMLogic's NESerialiser writes the events to a file in the site's map-file folder and reads
    ''' them back without their database keys.
    ''' </summary>
    <Collection("DAL database")>
    Public Class NotificationListFileTests

        <Fact>
        Public Sub SavedNotificationList_IsRestoredFromItsFile_WithoutKeys()
            Dim si = SiteInfo.DB.GetSiteInfo
            ' When the site has no map-file folder, a new temporary folder is set and saved, and a
            ' site name is given too if it is blank.
            If String.IsNullOrEmpty(si.MapFileDirectory) Then
                si.MapFileDirectory = IO.Path.Combine(IO.Path.GetTempPath(), "nelists_" & Guid.NewGuid.ToString("N"))
                If String.IsNullOrEmpty(si.SiteName) Then si.SiteName = "Test Site"
                Assert.True(SiteInfo.DB.SaveObject(si))
            End If
            ' A random name keeps the list file distinct between runs.
            Dim name = "list_" & Guid.NewGuid.ToString("N").Substring(0, 8)
            Dim ser As New NMLogic.NESerialiser

            ' The keys 7 and 8 are set only to show that they are not restored.
            ser.Serialise(New List(Of NotifyEvent) From {New NotifyEvent With {.PrimaryKey = 7, .NotName = "Jackpot"}, New NotifyEvent With {.PrimaryKey = 8, .NotName = "Hopper empty"}}, name)
            Try
                ' New serialiser instances are used, so the names and events come from the file
                ' and not from the writer.
                Assert.Contains(name, New NMLogic.NESerialiser().getallFileNames())
                Dim back = New NMLogic.NESerialiser().Deserialise(name).Cast(Of NotifyEvent).ToList()
                Assert.Equal({"Jackpot", "Hopper empty"}, back.Select(Function(e) e.NotName).ToArray())
                Assert.All(back, Sub(e) Assert.Equal(0, CInt(e.PrimaryKey)))
            Finally
                ' Finally removes the .nff file even when an assertion fails; the folder itself is
                ' left.
                IO.File.Delete(IO.Path.Combine(si.MapFileDirectory, name & ".nff"))
            End Try
        End Sub

        <Fact>
        Public Sub GetRelativePathFile_EachParentStepGoesUpAFolder()
            ' Only the path matters; the file does not have to exist.
            Dim base As New IO.FileInfo(IO.Path.Combine(IO.Path.GetTempPath(), "a", "b", "base.txt"))
            ' The method is found by name in the assembly that holds CmeCountDirect. It is invoked
            ' with Nothing as the target because it is shared.
            Dim m = GetType(CmeCountDirect).Assembly.GetType("DAL.FileInfoExtensions").GetMethod("GetRelativePathFile")
            Dim fi = CType(m.Invoke(Nothing, {base, "..\c.txt"}), IO.FileInfo)
            ' "..\c.txt" taken from a\b resolves into a, the parent of base.txt's folder.
            Assert.Equal(base.Directory.Parent.FullName, fi.DirectoryName)
        End Sub

    End Class

End Namespace
