''' <summary>Measuring through FastCom1, with the numeric and graphic views.</summary>
Public Class MeasuringTests

    ''' <summary>
    ''' Turns off the map navigation and GPS lines of the shipped Cmag.ini, then applies the test's
    ''' own label/value pairs; IniWith applies every matching pair in order, so a later pair with
    ''' the same label (GPS: True in the GPS tests) overwrites the earlier False.
    ''' </summary>
    Private Shared Function Setup(ParamArray ByVal more As String()) As String
        Return Handheld.IniWith({"Map nav:", "False", "GPS:", "False"}.Concat(more).ToArray())
    End Function

    ''' <summary>
    ''' Opens a data file from the second tab: key 1003 brings the file dialog, where the name is
    ''' typed in and confirmed.
    ''' </summary>
    Private Shared Sub OpenDataFile(ByVal app As Handheld, ByVal name As String)
        app.Tab = 1
        Handheld.Key(1003)
        Handheld.ChooseFile(name)
        ' A box after the dialog, such as the confirmation for an existing file, is answered OK.
        If Handheld.Dialog() IsNot Nothing Then Handheld.Answer("OK")
        ' The file counts as open once Form1's DataStoragePath holds exactly the chosen path.
        Handheld.Eventually(name, Function() app.Member(Of String)("DataStoragePath"))
    End Sub

    ''' <summary>
    ''' Reads with FileShare.ReadWrite so the program may keep the file open for writing meanwhile;
    ''' blank entries and lines starting with "/" are dropped, so only data lines are counted and
    ''' indexed.
    ''' </summary>
    Private Shared Function DataLines(ByVal name As String) As String()
        Using reader As New StreamReader(New FileStream(name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) Not l.StartsWith("/")).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StopAndGoTakesOneReadingPerPress()
        Using dev As New Devices({"57001.250,57011.000", "57003.250,57012.000"}, Devices.Walk),
              app As New Handheld(Setup("Mode:", "0", "Sensor 1:", "False", "Sensor 2:", "True", "AutoStatinc:", "True", "Stat. inc:", "10"))
            File.WriteAllText("/TempMag Data/sg.txt", "")
            OpenDataFile(app, "/TempMag Data/sg.txt")
            app.Tab = 2
            Handheld.Key(1006)
            Handheld.Eventually("57001.25", Function() app.Text("lblNumH1"))
            Assert.Equal("57011", app.Text("lblNumH2"))
            ' The gradient is H2 minus H1: 57011.000 − 57001.250 = 9.75, shown with two decimals.
            Assert.Equal("9.75", app.Text("lblGrad12"))
            Handheld.Eventually(1, Function() DataLines("/TempMag Data/sg.txt").Length)
            ' The station field is already 10, one increment of 10 from 0, on the first written
            ' reading.
            Assert.StartsWith("0.000,10.000,57001.250,57011.000,0.000,", DataLines("/TempMag Data/sg.txt")(0))
            ' Waits for the measure timer to stop, so the next 1006 starts a second reading rather
            ' than stopping the first.
            Handheld.Eventually(False, Function() app.Measuring())
            Handheld.Key(1006)
            Handheld.Eventually("57003.25", Function() app.Text("lblNumH1"))
            ' Noise follows H1's change since the previous reading: 57003.250 − 57001.250 = 2.00,
            ' written as 2.000 in the fifth field.
            Assert.Equal("2.00", app.Text("lblNoise1"))
            Handheld.Eventually(2, Function() DataLines("/TempMag Data/sg.txt").Length)
            Assert.StartsWith("0.000,20.000,57003.250,57012.000,2.000,", DataLines("/TempMag Data/sg.txt")(1))
            Assert.Equal("20", app.Text("tboxStation"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchModeLogsUntilF6AndBacksTheFileUp()
        Using dev As New Devices({"57001.250", "57002.500", "57004.000"}, Devices.Walk),
              app As New Handheld(Setup("AutoDataBK:", "True"))
            OpenDataFile(app, "/TempMag Data/srch.txt")
            app.Tab = 2
            Handheld.Key(1006)
            ' Four or more lines means logging has gone on past the three given readings.
            Handheld.WaitUntil(Function() DataLines("/TempMag Data/srch.txt").Length >= 4, "no data lines")
            Dim lines = DataLines("/TempMag Data/srch.txt")
            ' The fourth field is the change from the previous H1, 0 on the first line (57002.5 −
            ' 57001.25 = 1.25, 57004 − 57002.5 = 1.5); the line ends with an hh:mm:ss.ss time.
            Assert.Matches("^0\.000,0\.000,57001\.250,0\.000,\d\d:\d\d:\d\d\.\d\d$", lines(0))
            Assert.StartsWith("0.000,0.000,57002.500,1.250,", lines(1))
            Assert.StartsWith("0.000,0.000,57004.000,1.500,", lines(2))
            Assert.StartsWith("Line/X:  0  Station/Y:  0", app.Ui(Function() app.Form.Text))
            ' The label may show any of the readings, depending on when it is read.
            Assert.Contains(app.Text("lblNumH1"), {"57001.25", "57002.5", "57004"})
            ' F1 during logging leaves the tab on 2.
            Handheld.Key(1001)
            Thread.Sleep(1000)
            Assert.Equal(2, app.Tab)
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
            Handheld.Eventually(True, Function() File.Exists("/DiskOnChip/DataBackup/srch.txt"))
            ' After the stop the line count must stay the same for a second, so no writes go on
            ' behind the timer.
            Dim logged = DataLines("/TempMag Data/srch.txt").Length
            Thread.Sleep(1000)
            Assert.Equal(logged, DataLines("/TempMag Data/srch.txt").Length)
            ' With AutoDataBK the copy in DataBackup has the same text as the data file.
            Assert.Equal(File.ReadAllText("/TempMag Data/srch.txt"), File.ReadAllText("/DiskOnChip/DataBackup/srch.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub GraphicTabPlotsTheChosenChannelAndClears()
        Using dev As New Devices({"57001.250", "57004.750"}, Devices.Walk),
              app As New Handheld(Setup("Graph Scl:", "2", "Graph Data:", "2"))
            ' a stored channel past the one sensor's list falls back to H1
            app.Tab = 3
            Assert.Equal("H1", app.Text("ComboBoxGraphData"))
            ' The bitmap is held by reference, so redPixels sees what the program plots; it counts
            ' columns with at least one pure red pixel, read on the UI thread.
            Dim graph As Bitmap = app.Member(Of Bitmap)("bitmap")
            Dim redPixels = Function() app.Ui(Function() Enumerable.Range(0, graph.Width).Count(Function(x) Enumerable.Range(0, graph.Height).Any(Function(y) graph.GetPixel(x, y).ToArgb() = Color.Red.ToArgb())))
            Assert.Equal(0, redPixels())
            Handheld.Key(1006)
            Handheld.WaitUntil(Function() redPixels() >= 5, "nothing plotted")
            Assert.Equal(3, app.Tab)
            ' scale 10: 57004.75 plots at 0.475 of the height
            Assert.True(app.Ui(Function() Enumerable.Range(1, 8).Any(Function(x) graph.GetPixel(x, CInt(0.475 * 176 - 1)).ToArgb() = Color.Red.ToArgb())))
            ' Stops measuring before the taps, so no new plot changes the bitmap under the clear.
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
            Dim values As Panel = app.Member(Of Panel)("PanelGrfSensor1And2")
            Dim shown = app.Ui(Function() values.Visible)
            ' Each left tap on PanelGraph flips the values panel's visibility, so two taps bring
            ' it back to how it was.
            app.Tap(app.Member(Of Panel)("PanelGraph"), MouseButtons.Left)
            Handheld.Eventually(Not shown, Function() app.Ui(Function() values.Visible))
            app.Tap(app.Member(Of Panel)("PanelGraph"), MouseButtons.Left)
            Handheld.Eventually(shown, Function() app.Ui(Function() values.Visible))
            ' PerformClick through Ui runs the clear handler on the UI thread before returning, so
            ' the count right after sees the cleared bitmap.
            app.Ui(Sub() app.Member(Of Button)("btnClearGraphic").PerformClick())
            Assert.Equal(0, redPixels())
        End Using
    End Sub

    <Fact>
    Public Sub HandControlTapsStepTheLineOrTheStation()
        Using dev As New Devices({"57001.250"}, Devices.Walk),
              app As New Handheld(Setup("Line inc:", "5", "Stat. inc:", "10"))
            app.Tab = 2
            Handheld.Key(1006)
            Handheld.Eventually(True, Function() app.Text("lblNumH1") = "57001.25")
            Dim panel As Panel = app.Member(Of Panel)("Panel6")
            ' With hand control checked, a tap steps the line by Line inc: 0 + 5 = 5.
            app.Ui(Sub() app.Member(Of CheckBox)("CheckBoxHC").Checked = True)
            ' an empty station increment box reads as 0, as everywhere
            app.SetText("tboxStationInc", "")
            app.Tap(panel, MouseButtons.Left)
            Handheld.Eventually("5", Function() app.Text("tboxLine"))
            ' Unchecked, the same tap steps the station instead; the test expects 10.
            app.Ui(Sub() app.Member(Of CheckBox)("CheckBoxHC").Checked = False)
            app.Tap(panel, MouseButtons.Left)
            Handheld.Eventually("10", Function() app.Text("tboxStation"))
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
        End Using
    End Sub

    ''' <summary>
    ''' Sensor 3 is on but each line has only two readings, so F6 shows the sensor box.
    ''' </summary>
    <Fact>
    Public Sub AMissingThirdSensorStopsMeasuring()
        Using dev As New Devices({"57001.250,57002.000"}, Devices.Walk),
              app As New Handheld(Setup("Sensor 1:", "False", "Sensor 3:", "True"))
            app.Tab = 2
            Handheld.Key(1006)
            Assert.Equal("Sensor #3 problem", Handheld.Answer("OK"))
            ' MeasureThreadAlive on GpsDataReceived is read through Get, which tries properties,
            ' then fields, on each type up the chain; 0 means the measure thread has ended.
            Handheld.Eventually(0, Function() CInt(Handheld.Get(app.Member(Of Object)("GpsDataReceived"), "MeasureThreadAlive")))
            Assert.StartsWith("Done......", app.Ui(Function() app.Form.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ASilentMagnetometerStopsMeasuringAfterTwentyMisses()
        Using app As New Handheld(Setup())
            ' Devices is made inside the app's Using so it can be disposed mid-measure, after the
            ' first reading.
            Dim dev As New Devices({"57001.250"}, Devices.Walk)
            app.Tab = 2
            Handheld.Key(1006)
            Handheld.Eventually("57001.25", Function() app.Text("lblNumH1"))
            dev.Dispose()
            Assert.Equal("MAG (1,2) H/W Error", Handheld.Answer("OK"))
            Handheld.Eventually(0, Function() CInt(Handheld.Get(app.Member(Of Object)("GpsDataReceived"), "MeasureThreadAlive")))
            Assert.StartsWith("Done......", app.Ui(Function() app.Form.Text))
        End Using
    End Sub

    <Fact>
    Public Sub GpsCheckedButNotRunningStartsNothing()
        ' GPS is checked in the ini, but the GPS is never started on its tab.
        Using dev As New Devices({"57001.250"}, Devices.Walk), app As New Handheld(Setup("GPS:", "True"))
            app.Tab = 2
            Handheld.Key(1006)
            Assert.Equal("GPS not initialized !", Handheld.Answer("OK"))
            Thread.Sleep(500)
            Assert.False(app.Measuring())
            ' The empty label shows no reading was taken after the box.
            Assert.Equal("", app.Text("lblNumH1"))
        End Using
    End Sub

    <Fact>
    Public Sub WithGpsDataLinesCarryTheFixOrStarsBetweenFixes()
        ' From NMEA: 4338.55400 N is 43 + 38.554/60 = 43.642567, 07923.22833 W is −(79 +
        ' 23.22833/60) = −79.387139; HDOP 0.9, altitude 76.0, time 12:00:00.00.
        Dim tower = "$GPGGA,120000.00,4338.55400,N,07923.22833,W,1,08,0.9,76.0,M,-35.0,M,,*69"
        Using dev As New Devices({"57001.250"}, {tower}), app As New Handheld(Setup("GPS:", "True"))
            app.Tab = 4
            ' Key 1002 on the fourth tab starts the GPS, which has a fix once the latitude box is
            ' filled.
            Handheld.Key(1002)
            Handheld.WaitUntil(Function() app.Text("txtBoxLat") <> "", "no fix")
            OpenDataFile(app, "/TempMag Data/gps.txt")
            app.Tab = 2
            Handheld.Key(1006)
            ' the lines from the first fix on: a star line before it carries what the GPS tab left
            Dim fromFix = Function() DataLines("/TempMag Data/gps.txt").SkipWhile(Function(l) Not l.StartsWith("43.")).ToArray()
            Handheld.WaitUntil(Function() fromFix().Any(Function(l) l.StartsWith("*,*")), "no star line after the fix")
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
            ' A fix line is latitude, longitude, altitude, HDOP, H1, H1's change and the fix time.
            Assert.Equal("43.642567,-79.387139,76.0,0.9,57001.250,0.000,12:00:00.00", fromFix()(0))
            ' A star line puts * for latitude and longitude but keeps the last altitude, HDOP and
            ' time.
            Assert.StartsWith("*,*,76.0,0.9,57001.250,0.000,12:00:00.00", fromFix().First(Function(l) l.StartsWith("*,*")))
        End Using
    End Sub

End Class
