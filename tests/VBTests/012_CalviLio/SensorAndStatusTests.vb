Imports System.Drawing
Imports System.Windows.Forms
Imports CalviLio
Imports CalviLio.Sensors
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports NMApp
Imports SQLLib.Serv.Errors
Imports Xunit

Namespace CalviLioTests

    ''' <summary>
    ''' The front office's sensor gauges (SensorHandler laying out ASControls) and the back office's
    ''' connection-status flag.
    ''' </summary>
    <Collection("DAL database")>
    Public Class SensorAndStatusTests

        ''' <summary>
        ''' A minimal host for the gauges: the context-menu request does nothing and the parent form
        ''' is the form itself. The property is named ParentFormI because Form already has a
        ''' ParentForm property.
        ''' </summary>
        Private Class SensorForm
            Inherits Form
            Implements IContextParent
            Public Sub ShowcontextMenu(sender As ASControl, location As Point) Implements IContextParent.ShowcontextMenu
            End Sub
            Public ReadOnly Property ParentFormI As Form Implements IContextParent.ParentForm
                Get
                    Return Me
                End Get
            End Property
        End Class

        <Fact>
        Public Sub SensorGauge_ToggleAcknowledgeSavesTheStateAndLogsTheEvent()
            Dim admin As New NMUser With {.NMUserName = "sg" & Guid.NewGuid.ToString("N").Substring(0, 6), .Password = "x", .AccessLevel = AccessLevels.Supervisor}
            NMUser.DB.SaveObject(admin)
            ' The toggle below runs with this Supervisor signed in.
            UserStatController.Inst.SetCurrentUser(admin, False)
            Dim s As New AnaSensor With {.SensorName = "Freezer", .MinValue = -30, .MaxValue = 10, .LowAlarm = -25, .HighAlarm = -5}
            Assert.True(AnaSensor.DB.SaveObject(s))
            ' Counted first so the last assert can require exactly one new event.
            Dim events = ApplicationEvent.DB.Getall.Count

            Using f As New SensorForm
                f.Show()
                ' The returned dictionary is keyed by each sensor's primary key as Integer, and
                ' each gauge's control is added to the form passed in.
                Dim dict = SensorHandler.Inst.LoadForm(Of ASControl)(New List(Of AnaSensor) From {s}, f, ASControl.Gaugesize, f.ClientRectangle)
                Dim g = dict(CInt(s.PrimaryKey))
                Assert.Same(f, g.Contextparent)
                Assert.Same(s, g.Ans)
                Assert.Contains(g.GaugeControl1, f.Controls.Cast(Of Control))

                g.ToggleAcknowledgeState()
            End Using
            ' Read back from the database after the form is disposed, so the acknowledged state
            ' was saved by the toggle itself and not kept only on the gauge.
            Assert.Equal(Sensors.AcknowlegedState.Acknowledged, AnaSensor.DB.GetOneByPk(s.PrimaryKey).AcknowledgedState)
            Assert.Equal(events + 1, ApplicationEvent.DB.Getall.Count)
        End Sub

        <Fact>
        Public Sub SensorGauge_AnAlarmShowsRed()
            Dim s As New AnaSensor With {.SensorName = "Cooler", .MinValue = -30, .MaxValue = 10, .LowAlarm = -25, .HighAlarm = -5, .BatteryLevel = 3, .CurrentLevel = -2}
            Assert.True(AnaSensor.DB.SaveObject(s))

            Using f As New SensorForm
                f.Show()
                Dim g = SensorHandler.Inst.LoadForm(Of ASControl)(New List(Of AnaSensor) From {s}, f, ASControl.Gaugesize, f.ClientRectangle)(CInt(s.PrimaryKey))
                ' The new reading 8 is above the sensor's HighAlarm of -5 and AlarmState is Alarm.
                ' Only level, error and alarm state are given.
                g.Redraw(New AnaSensor With {.CurrentLevel = 8, .ErrorShort = Sensors.SensorError.OK, .AlarmState = Sensors.AlarmState.Alarm})
                ' Colours are compared by ToArgb because Color equality also compares how the
                ' colour was named, so an equal shade built from ARGB values would not equal
                ' Color.Red.
                Assert.Contains(f.Controls.OfType(Of DevExpress.XtraEditors.LabelControl), Function(l) l.ForeColor.ToArgb = Color.Red.ToArgb)
            End Using
        End Sub

        <Fact>
        Public Sub ConnectionStatus_FlagAndCaptionFollowTheErrorHandler()
            ' The bitmaps are told apart only by identity, through Assert.Same.
            Dim green As New Bitmap(1, 1), yellow As New Bitmap(1, 1), red As New Bitmap(1, 1)
            Dim item As New BarStaticItem
            Dim eh = GarlaNoErrorHandler.Inst
            ' The handler is shared, so the flag is saved here and put back in Finally.
            Dim wasStopped = eh.IsServiceStopped
            Using bar As New RibbonStatusBar
                Try
                    eh.IsServiceStopped = False
                    ' The Ok case is checked only when the live connection reports Connection_Ok;
                    ' otherwise only the stopped case runs.
                    If eh.ConStatus = SQLLib.Serv.Errors.ConnectionStatus.Connection_Ok Then
                        CalviLio.ConnectionStatus.SetconStatus(item, bar, red, yellow, green)
                        Assert.Same(green, item.Glyph)
                        Assert.Equal("Connection Ok", item.Caption)
                    End If

                    eh.IsServiceStopped = True
                    ' With the service flagged as stopped, the item turns red with that caption
                    ' whatever the connection status was.
                    CalviLio.ConnectionStatus.SetconStatus(item, bar, red, yellow, green)
                    Assert.Same(red, item.Glyph)
                    Assert.Equal("SQL Service Not Running", item.Caption)
                Finally
                    eh.IsServiceStopped = wasStopped
                End Try
            End Using
        End Sub

    End Class

End Namespace
