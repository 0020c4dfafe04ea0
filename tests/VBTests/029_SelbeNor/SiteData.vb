Imports Xunit

Namespace SelbeNorTests

    ''' <summary>Rows the M–Z screens need before they open: the site's folders, a zone under a venue.</summary>
    Friend Module SiteData

        Function Tag() As String
            Return Guid.NewGuid.ToString("N").Substring(0, 6)
        End Function

        ''' <summary>
        ''' The site record with an image folder (one blank png) and a map-file folder, as an installed
        ''' site has them.
        ''' </summary>
        Function Site() As DAL.OBJ.SiteInfo
            Dim si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
            If si.ImagePath Is Nothing OrElse Not IO.Directory.Exists(si.ImagePath) Then
                Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "selbenor_" & Tag())
                IO.Directory.CreateDirectory(IO.Path.Combine(d, "maps"))
                Using b As New Drawing.Bitmap(4, 4)
                    b.Save(IO.Path.Combine(d, "blank.png"), Drawing.Imaging.ImageFormat.Png)
                End Using
                si.ImagePath = d
                si.MapFileDirectory = IO.Path.Combine(d, "maps")
                If String.IsNullOrEmpty(si.SiteName) Then si.SiteName = "Test Site"
                Assert.True(DAL.OBJ.SiteInfo.DB.SaveObject(si))
            End If
            Return si
        End Function

        Function NewZone() As DAL.OBJ.Zone
            Dim v As New DAL.OBJ.Venue With {.DisplayName = "V" & Tag()}
            Assert.True(DAL.OBJ.Venue.DB.SaveObject(v))
            Dim z As New DAL.OBJ.Zone With {.DisplayName = "Z" & Tag(), .ZoneNumber = 1, .Venue_Parent = v}
            Assert.True(DAL.OBJ.Zone.DB.SaveObject(z))
            Return z
        End Function

    End Module

End Namespace
