Imports System.IO
Imports AldaZa
Imports DevExpress.XtraBars
Imports Xunit

''' <summary>
''' AldaZa's panels on the back-office report and service forms: the report date control
''' (DevdateControl) and the Windows service panel (ServiceControl).
''' </summary>
Public Class ReportAndServicePanelTests

    ''' <summary>
    ''' First throws when no item has the caption, so a renamed menu entry fails the test here.
    ''' </summary>
    Private Shared Function Menu(sub1 As BarSubItem, caption As String) As BarItem
        Return sub1.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item).First(Function(i) i.Caption = caption)
    End Function

    <Fact>
    Public Sub DevdateControl_PeriodMenuSetsTheEndAndTheDatesAreRememberedInStartEndTimesXml()
        Dim olddir = Environment.CurrentDirectory
        Dim dir = Path.Combine(Path.GetTempPath(), "devdate_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Try
            Dim start As New Date(2026, 3, 2, 8, 0, 0)
            Using dc As New DevdateControl()
                dc.BarPeriodTimes = New BarSubItem()
                ' A one-day range makes the period menu's caption "One Day": the caption follows
                ' the range that is set.
                dc.SetStartend(New DevdateControl.DevStartEndDates With {.ReportStart = start, .ReportEnd = start.AddDays(1)})
                Assert.Equal("One Day", dc.BarPeriodTimes.Caption)

                ' Choosing "One Week" keeps the start and sets the end seven days later.
                Menu(dc.BarPeriodTimes, "One Week").PerformClick()
                Assert.Equal(start.AddDays(7), dc.EditValue.ReportEnd)
                Assert.Equal("One Week", dc.BarPeriodTimes.Caption)
                ' Serialise writes the dates the second control reads back.
                dc.Serialise()
            End Using
            Assert.True(File.Exists(Path.Combine(dir, "StartEndTimes.xml")))

            ' A new control with a new bar shows that LoadMe restores both dates and the period
            ' caption from the file alone.
            Using dc As New DevdateControl()
                dc.BarPeriodTimes = New BarSubItem()
                dc.LoadMe()
                Assert.Equal(start, dc.EditValue.ReportStart)
                Assert.Equal(start.AddDays(7), dc.EditValue.ReportEnd)
                Assert.Equal("One Week", dc.BarPeriodTimes.Caption)

                ' The start-day menu moves the start, ends the range one period later and names
                ' that period.
                dc.BarStartDay = New BarSubItem()
                ' Depends on Now: the start becomes the first day of this year and the end the
                ' first day of next year, one year later, so the caption becomes "One Year".
                Menu(dc.BarStartDay, "Beginning of This Year").PerformClick()
                Assert.Equal(New Date(Now.Year, 1, 1), dc.EditValue.ReportStart)
                Assert.Equal(New Date(Now.Year + 1, 1, 1), dc.EditValue.ReportEnd)
                Assert.Equal("One Year", dc.BarPeriodTimes.Caption)
            End Using
        Finally
            Environment.CurrentDirectory = olddir
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub DevdateControl_WithNothingSavedBothDatesAreEmpty()
        Dim olddir = Environment.CurrentDirectory
        Dim dir = Path.Combine(Path.GetTempPath(), "devdate_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Try
            Using dc As New DevdateControl()
                dc.BarPeriodTimes = New BarSubItem()
                ' The fresh directory holds no StartEndTimes.xml, so LoadMe leaves both dates at
                ' EMPTYDATE.
                dc.LoadMe()
                Assert.Equal(GPI.Dates.Standard.EMPTYDATE, dc.EditValue.ReportStart)
                Assert.Equal(GPI.Dates.Standard.EMPTYDATE, dc.EditValue.ReportEnd)
            End Using
        Finally
            Environment.CurrentDirectory = olddir
            Directory.Delete(dir, True)
        End Try
    End Sub

    Private Class LogInfo
        Implements DebugSettings.ILoggingInfo
        Public ReadOnly Property BasePath As String Implements DebugSettings.ILoggingInfo.BasePath
            Get
                Return "logs"
            End Get
        End Property
        Public ReadOnly Property BaseFile As String Implements DebugSettings.ILoggingInfo.BaseFile
            Get
                Return "net2"
            End Get
        End Property
        Public ReadOnly Property Extension As String Implements DebugSettings.ILoggingInfo.Extension
            Get
                Return "log"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Records each requested path instead of opening a logging form.
    ''' </summary>
    Private Class Opener
        Implements ServiceControl.ILogFormOpener
        Public Opened As New List(Of String)
        Public Sub OpenLoggingForm(spath As String, loggingclass As DebugSettings.IDebugWriter) Implements ServiceControl.ILogFormOpener.OpenLoggingForm
            Opened.Add(spath)
        End Sub
    End Class

    ''' <summary>
    ''' Reads a non-public instance property by name through reflection; a wrong name makes
    ''' GetProperty return Nothing and the call fail.
    ''' </summary>
    Private Shared Function Bar(sc As ServiceControl, name As String) As BarButtonItem
        Return CType(GetType(ServiceControl).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(sc), BarButtonItem)
    End Function

    <Fact>
    Public Sub ServiceControl_OpensTodaysLogOfTheLoggingInfo()
        Using sc As New ServiceControl()
            Dim op As New Opener
            sc.SetLoginfo(New LogInfo)
            sc.LogFormOpener = op
            ' Once an opener is set, the today's-log button is visible.
            Assert.Equal(BarItemVisibility.Always, Bar(sc, "BarOpenTodayLog").Visibility)
            Bar(sc, "BarOpenTodayLog").PerformClick()
            ' The expected path is Path.Combine("logs", "net2") & "_" & today in yyyy-MM-dd &
            ' ".log", the only path the button should pass.
            Assert.Equal({Path.Combine("logs", "net2") & "_" & Format(Now, "yyyy-MM-dd") & ".log"}, op.Opened)

            ' Without an opener the log buttons are hidden.
            sc.LogFormOpener = Nothing
            ' Clearing the opener hides the button again, so visibility follows LogFormOpener each
            ' time it is set.
            Assert.Equal(BarItemVisibility.Never, Bar(sc, "BarOpenTodayLog").Visibility)
        End Using
    End Sub

    <Fact>
    Public Sub ServiceControl_AServiceThatCannotBeQueriedDisablesBothButtons()
        ' No service name: querying the service fails, as for a service that is not installed.
        Using sc As New ServiceControl()
            ' With no service name set, the query fails: Refreshfail is set and both start and
            ' stop are disabled.
            sc.refreshService()
            Assert.True(sc.Refreshfail)
            Assert.False(Bar(sc, "sbStart").Enabled)
            Assert.False(Bar(sc, "sbStop").Enabled)
            ' Find with True searches nested controls, and (0) takes the first match for
            ' barStatus; its text is the service name followed by " not found ".
            Assert.Equal(sc.ServiceName & " not found ", sc.Controls.Find("barStatus", True)(0).Text)
        End Using
    End Sub

End Class
