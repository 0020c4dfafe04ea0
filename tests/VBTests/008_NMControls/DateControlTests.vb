Imports System.IO
Imports DevReports
Imports NMControls
Imports Xunit

Namespace NMControlsTests

    ''' <summary>
    ''' The report date panel (DateControl) of the back office's report forms: the period menu sets
    ''' the end from the start, and the range is kept per form in &lt;form&gt;_Lastdate.dat.
    ''' </summary>
    Public Class DateControlTests

        ''' <summary>
        ''' Finds the submenu item whose caption matches exactly; First throws if no link has that
        ''' caption, which fails the test.
        ''' </summary>
        Private Shared Function Item(sub1 As DevExpress.XtraBars.BarSubItem, caption As String) As DevExpress.XtraBars.BarItem
            Return sub1.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) l.Item).First(Function(i) i.Caption = caption)
        End Function

        <Fact>
        Public Sub DateControl_PeriodMenuSetsTheEndAndTheRangeIsKeptPerForm()
            ' The old directory is kept so the Finally block can put it back.
            Dim olddir = Environment.CurrentDirectory
            Dim dir = Path.Combine(Path.GetTempPath(), "datectl_" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(dir)
            Environment.CurrentDirectory = dir
            Dim start As New Date(2026, 3, 2, 8, 0, 0)
            Try
                ' The form's name is part of the file name, so both forms share the name
                ' frmNewReport to share frmNewReport_Lastdate.dat.
                Using f As New Form With {.Name = "frmNewReport"}, dc As New DateControl
                    f.Controls.Add(dc)
                    ' The host form hands in its ribbon's menus.
                    dc.BarPeriodTimes = New DevExpress.XtraBars.BarSubItem
                    dc.BarStartDay = New DevExpress.XtraBars.BarSubItem
                    dc.BarDateFromTo = New DevExpress.XtraBars.BarStaticItem
                    ' The range runs from 2 March 2026 08:00 to 3 March 08:00, and that one-day
                    ' span is shown in the menu caption as "One Day".
                    dc.SetStartend(New DevStartEndDates With {.ReportStart = start, .ReportEnd = start.AddDays(1)})
                    dc.Init()
                    dc.AddPeriodButtonhandlers()
                    Assert.Equal("One Day", dc.BarPeriodTimes.Caption)

                    ' Picking One Week keeps the start and moves the end to start plus 7 days,
                    ' which is 9 March 08:00.
                    Item(dc.BarPeriodTimes, "One Week").PerformClick()
                    Assert.Equal(start.AddDays(7), dc.EditValue.ReportEnd)
                    Assert.Equal("One Week", dc.BarPeriodTimes.Caption)
                    ' Saving happens inside the Using block, while the control and its form still
                    ' exist.
                    dc.Serialise()
                End Using
                Assert.True(File.Exists(Path.Combine(dir, "frmNewReport_Lastdate.dat")))

                Using f As New Form With {.Name = "frmNewReport"}, dc As New DateControl
                    f.Controls.Add(dc)
                    dc.BarPeriodTimes = New DevExpress.XtraBars.BarSubItem
                    dc.BarStartDay = New DevExpress.XtraBars.BarSubItem
                    dc.BarDateFromTo = New DevExpress.XtraBars.BarStaticItem
                    dc.Init()
                    ' Loading is done after Init, the same order the first panel used.
                    dc.desrialise()
                    Assert.Equal(start, dc.EditValue.ReportStart)
                    Assert.Equal(start.AddDays(7), dc.EditValue.ReportEnd)
                End Using
            Finally
                ' The working directory is set back before the delete, because Windows cannot
                ' delete a process's current directory.
                Environment.CurrentDirectory = olddir
                Directory.Delete(dir, True)
            End Try
        End Sub

    End Class

End Namespace
