''' <summary>Waypoints, map registry and map, courses and steering.</summary>
Public Class NavigationTests

    ' The CN Tower, published at 43°38'33.24"N 79°23'13.7"W, UTM zone 17, 630084 m E, 4833438 m N.
    Private Const TowerLat As Double = 43.6425667, TowerLon As Double = -79.3871389
    ''' <summary>
    ''' The single magnetometer value that every Devices instance in these navigation cases is
    ''' started with.
    ''' </summary>
    Private Shared ReadOnly Readings As String() = {"57001.250"}

    ''' <summary>A GGA fix at lat, lon (decimal degrees), as a receiver sends it.</summary>
    Private Shared Function Fix(ByVal lat As Double, ByVal lon As Double) As String
        ' Formats a GGA sentence with latitude as ddmm.mmmmm and longitude as dddmm.mmmmm. For the
        ' tower, 43.6425667 gives 43° and 0.6425667×60 = 38.55400 min, so "4338.55400,N". Likewise
        ' -79.3871389 gives "07923.22833,W". The hemisphere letter carries the sign.
        Dim body = String.Format(Globalization.CultureInfo.InvariantCulture, "GPGGA,120000.00,{0:00}{1:00.00000},{2},{3:000}{4:00.00000},{5},1,08,0.9,76.0,M,-35.0,M,,",
                                 Math.Floor(Math.Abs(lat)), (Math.Abs(lat) - Math.Floor(Math.Abs(lat))) * 60, If(lat < 0, "S", "N"),
                                 Math.Floor(Math.Abs(lon)), (Math.Abs(lon) - Math.Floor(Math.Abs(lon))) * 60, If(lon < 0, "W", "E"))
        ' The checksum is the XOR of every character between "$" and "*". Body is built without
        ' either, so the loop covers exactly that span.
        Dim sum As Integer = 0
        For Each c As Char In body
            sum = sum Xor AscW(c)
        Next
        ' X2 writes the checksum as two upper-case hex digits, the form a receiver sends.
        Return "$" & body & "*" & sum.ToString("X2")
    End Function

    ''' <summary>Metres north and east of the tower, in degrees.</summary>
    Private Shared Function Near(ByVal north As Double, ByVal east As Double) As String()
        ' Converts metres to degrees, using 111132 m per degree of latitude and 111320·cos(lat) m
        ' per degree of longitude. At the tower's latitude cos is about 0.7237, so a degree of
        ' longitude is about 80,560 m. The tests use 80600, well inside their 0.0001° tolerance.
        Return {Fix(TowerLat + north / 111132.0, TowerLon + east / (111320.0 * Math.Cos(TowerLat * Math.PI / 180)))}
    End Function

    ''' <summary>Writes a waypoint file, a map registry (corner 630000 E, 4833500 N, 1 m a pixel) and a blank map.</summary>
    Private Shared Sub MakeMapFiles(Optional ByVal resX As String = "-1")
        ' Two waypoints: the tower itself, then a second point to the north-east.
        File.WriteAllLines("/DiskOnChip/WP/tower.wpt", {"Fentetix Wp File", "CN Tower", "Waypoints:2", TowerLat & "," & TowerLon, "43.6430,-79.3850"})
        ' With the corner at 630000 E and 4833500 N, a point maps to column easting−630000 and row
        ' 4833500−northing. The 630×203 size matches the blank bitmap below.
        File.WriteAllLines("/DiskOnChip/WP/tower.txt", {"Fentetix Map Registry", "CN Tower block", "UTM zone 17", "SizeX:630", "SizeY:203", "COORD UTM",
                                                         "TopLeftEasting:630000", "TopLeftNorthing:4833500", "ResX:" & resX, "ResY:1"})
        ' A file without either header, used to check that both loaders refuse it.
        File.WriteAllLines("/DiskOnChip/WP/other.txt", {"Some text"})
        ' A white 630×203 image, so any coloured pixel found later was drawn by the program.
        Using blank As New Bitmap(630, 203)
            Using g = Graphics.FromImage(blank)
                g.Clear(Color.White)
            End Using
            blank.Save("/DiskOnChip/WP/tower.bmp", Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    ''' <summary>
    ''' Loads the waypoint file, the registry and the image in that order, each through its button
    ''' and the file dialog. It returns only once the MAP bitmap exists.
    ''' </summary>
    Private Shared Sub LoadMap(ByVal app As Handheld)
        app.Tab = 1
        ' Each entry is "button:path", split on the first colon. A path containing a colon would
        ' be cut short.
        For Each pick In {"btnOpenWpFile:/DiskOnChip/WP/tower.wpt", "btnOpenMapInfo:/DiskOnChip/WP/tower.txt", "btnOpenMapFile:tower.bmp"}
            Dim parts = pick.Split(":"c)
            Handheld.Click(app.Member(Of Button)(parts(0)))
            ' the map image is picked from the dialog's list, as a tap picks it
            Handheld.ChooseFile(parts(1), fromList:=parts(1) = "tower.bmp")
        Next
        ' Loading finishes asynchronously, so callers must not read pixels before MAP is set.
        Handheld.WaitUntil(Function() app.Member(Of Bitmap)("MAP") IsNot Nothing, "no map")
    End Sub

    Private Shared Function Pixel(ByVal app As Handheld, ByVal x As Integer, ByVal y As Integer) As Integer
        ' The read runs through app.Ui, so the bitmap is touched on the form's thread while the
        ' program may be drawing on it.
        Return app.Ui(Function() app.Member(Of Bitmap)("MAP").GetPixel(x, y).ToArgb())
    End Function

    ''' <summary>Whether the position dot, in the colour given, is drawn within 2 px of x, y.</summary>
    Private Shared Function Dot(ByVal app As Handheld, ByVal x As Integer, ByVal y As Integer, ByVal colour As Color) As Boolean
        ' Checks the 5×5 square from x−2..x+2 and y−2..y+2. The dot counts as drawn if any one
        ' pixel has the colour.
        Return Enumerable.Range(x - 2, 5).Any(Function(i) Enumerable.Range(y - 2, 5).Any(Function(j) Pixel(app, i, j) = colour.ToArgb()))
    End Function

    Private Shared Function Gps(ByVal app As Handheld, ByVal field As String) As Double
        ' Reads a named field of the GpsDataReceived object and converts it to Double. The field
        ' names are lat1/lon1 for the course start and lat2/lon2 for its end.
        Return CDbl(Handheld.Get(app.Member(Of Object)("GpsDataReceived"), field))
    End Function

    ''' <summary>
    ''' Starts the GPS from tab 4 and waits until a latitude is shown. It then leaves the form on
    ''' tab 2, where PictureBoxMap is tapped.
    ''' </summary>
    Private Shared Sub StartGps(ByVal app As Handheld)
        app.Tab = 4
        Handheld.Key(1002)
        Handheld.WaitUntil(Function() app.Text("txtBoxLat") <> "", "no fix")
        app.Tab = 2
    End Sub

    <Fact>
    Public Sub MapShowsEachWaypointAtThePixelOfItsUtmPosition()
        Using app As New Handheld()
            MakeMapFiles()
            app.Tab = 1
            Handheld.Click(app.Member(Of Button)("btnOpenWpFile"))
            Handheld.ChooseFile("/DiskOnChip/WP/other.txt")
            ' Answer presses OK on the message box and returns its text, so the refusal message is
            ' checked here.
            Assert.Equal("This is not Wp File", Handheld.Answer("OK"))
            Handheld.Click(app.Member(Of Button)("btnOpenMapInfo"))
            Handheld.ChooseFile("/DiskOnChip/WP/other.txt")
            Assert.Equal("This is not Map Registry File", Handheld.Answer("OK"))
            ' a malformed line after the header is refused the same way, and the program goes on
            File.WriteAllLines("/DiskOnChip/WP/bad.wpt", {"Fentetix Wp File", "CN Tower", "Waypoints:1", "43.6430;-79.3850"})
            Handheld.Click(app.Member(Of Button)("btnOpenWpFile"))
            Handheld.ChooseFile("/DiskOnChip/WP/bad.wpt")
            Assert.Equal("This is not Wp File", Handheld.Answer("OK"))
            File.WriteAllLines("/DiskOnChip/WP/bad.txt", {"Fentetix Map Registry", "CN Tower block", "UTM zone 17", "SizeX:630", "SizeY:abc"})
            Handheld.Click(app.Member(Of Button)("btnOpenMapInfo"))
            Handheld.ChooseFile("/DiskOnChip/WP/bad.txt")
            Assert.Equal("This is not Map Registry File", Handheld.Answer("OK"))
            ' After the refused files, a good set still loads, so the earlier refusals left no bad
            ' state behind.
            LoadMap(app)
            ' 630084 E, 4833438 N lies 84 px right of and 62 px below the corner
            Assert.Equal(Color.Cyan.ToArgb(), Pixel(app, 84, 62))
            ' Pixels 13 rows below and 16 columns right of the tower stay white, so the dot is
            ' small and placed exactly.
            Assert.Equal(Color.White.ToArgb(), Pixel(app, 84, 75))
            Assert.Equal(Color.White.ToArgb(), Pixel(app, 100, 62))
            ' Key 1005 leads to the settings file naming tower.bmp, which the next start relies
            ' on.
            Handheld.Key(1005)
            Handheld.Eventually(True, Function() File.ReadAllText(Handheld.IniPath).Contains("tower.bmp"))
        End Using
        ' the next start draws the saved map again
        Using app As New Handheld(prepareFolders:=False)
            ' prepareFolders:=False keeps the map files and settings from the first run, so the
            ' map is redrawn without LoadMap.
            Handheld.WaitUntil(Function() app.Member(Of Bitmap)("MAP") IsNot Nothing, "no map")
            Assert.Equal(Color.Cyan.ToArgb(), Pixel(app, 84, 62))
        End Using
    End Sub

    <Fact>
    Public Sub RightTapOrWaypointKeysSetACourse()
        Using dev As New Devices(Readings, Near(0, 0)), app As New Handheld()
            MakeMapFiles()
            LoadMap(app)
            app.Tab = 2
            ' Column 284 is 200 px, so 200 m, east of the tower at column 84. A right tap before
            ' the GPS runs gets only a message.
            app.Tap(app.Member(Of PictureBox)("PictureBoxMap"), MouseButtons.Right, 284, 61)
            Assert.Equal("GPS Not Initialized", Handheld.Answer("OK"))
            StartGps(app)
            app.Tap(app.Member(Of PictureBox)("PictureBoxMap"), MouseButtons.Right, 284, 61)
            ' Answering No is expected to leave lat1 at 500.0. It also leaves no course line at
            ' column 184, midway between 84 and 284.
            Assert.Equal("Keep this course?", Handheld.Answer("No"))
            Handheld.Eventually(500.0, Function() Gps(app, "lat1"))
            Assert.Equal(Color.White.ToArgb(), Pixel(app, 184, 61))
            app.Tap(app.Member(Of PictureBox)("PictureBoxMap"), MouseButtons.Right, 284, 61)
            Handheld.Answer("Yes")
            ' After Yes the course is drawn in orange through its midpoint.
            Assert.Equal(Color.Orange.ToArgb(), Pixel(app, 184, 61))
            Assert.InRange(Gps(app, "lat1"), TowerLat - 0.0001, TowerLat + 0.0001)
            ' 200 m east of the tower
            Assert.InRange(Gps(app, "lat2"), TowerLat - 0.0001, TowerLat + 0.0001)
            ' lon2 should be 200/80600 ≈ 0.00248° east of the tower.
            Assert.InRange(Gps(app, "lon2"), TowerLon + 200 / 80600.0 - 0.0001, TowerLon + 200 / 80600.0 + 0.0001)

            Handheld.Key(1005)
            Handheld.Eventually("WpModeON", Function() app.Text("BtnWpMode"))
            ' In waypoint mode the selected waypoint is drawn red. Its pixel is read from
            ' Module2.wpXY elements 2 and 3 through reflection on the public shared field.
            Handheld.Key(1008)
            Dim wpXY = CType(GetType(CesiumMag.Form1).Assembly.GetType("CesiumMag.Module2").GetField("wpXY").GetValue(Nothing), Integer())
            Handheld.Eventually(Color.Red.ToArgb(), Function() Pixel(app, wpXY(2), wpXY(3)))
            Handheld.Key(1007)
            ' Key 1007 moves the selection back to the tower's waypoint.
            Handheld.Eventually(Color.Red.ToArgb(), Function() Pixel(app, 84, 61))
            ' Key 1009 aims at the selected waypoint, so after Yes the course ends at the tower.
            ' Waypoint mode then switches itself off.
            Handheld.Key(1009)
            Assert.Equal("Keep this course?", Handheld.Answer("Yes"))
            Assert.InRange(Gps(app, "lat2"), TowerLat - 0.0001, TowerLat + 0.0001)
            Assert.InRange(Gps(app, "lon2"), TowerLon - 0.0001, TowerLon + 0.0001)
            Handheld.Eventually("WpModeOFF", Function() app.Text("BtnWpMode"))
            ' a registry giving its resolution as a plain 1 m a pixel draws and aims the same way
            MakeMapFiles("1")
            ' LoadMap again replaces the map with the one whose registry gives ResX as 1.
            LoadMap(app)
            app.Tab = 2
            Assert.Equal(Color.Cyan.ToArgb(), Pixel(app, 84, 62))
            Handheld.Key(1005)
            Handheld.Eventually("WpModeON", Function() app.Text("BtnWpMode"))
            Handheld.Key(1009)
            Assert.Equal("Keep this course?", Handheld.Answer("Yes"))
            Assert.InRange(Gps(app, "lon2"), TowerLon - 0.0001, TowerLon + 0.0001)
        End Using
    End Sub

    ''' <summary>Loads the map, starts the GPS at the tower and sets a course 200 m east; the device is left running.</summary>
    Private Shared Function CourseEast(ByVal app As Handheld) As Devices
        MakeMapFiles()
        ' The device starts sending the tower position before the GPS is started. The returned
        ' Devices stays open, and the caller must dispose it.
        Dim dev As New Devices(Readings, Near(0, 0))
        LoadMap(app)
        StartGps(app)
        ' Sets the same course as in the course test: from the tower to 200 m east.
        app.Tap(app.Member(Of PictureBox)("PictureBoxMap"), MouseButtons.Right, 284, 61)
        Handheld.Answer("Yes")
        Return dev
    End Function

    ''' <summary>Measures with the GPS at lat, lon until the view shows the arrow named, then stops.</summary>
    Private Shared Function MeasureAt(ByVal app As Handheld, ByRef dev As Devices, ByVal lat As Double, ByVal lon As Double, ByVal arrow As String) As String
        ' dev is ByRef, so the caller's variable ends up holding the new device, not the disposed
        ' one.
        dev.Dispose()
        ' The receiver now reports only the given position.
        dev = New Devices(Readings, {Fix(lat, lon)})
        Handheld.Key(1006)
        ' The first key 1006 starts a measurement. The title is read once the expected arrow
        ' shows.
        Handheld.Eventually(True, Function() app.Ui(Function() app.Member(Of PictureBox)(arrow).Visible))
        Dim title = app.Ui(Function() app.Form.Text)
        ' The second key 1006 stops it. Waiting for Measuring to turn False keeps the next call
        ' from starting while this one winds down.
        Handheld.Key(1006)
        Handheld.Eventually(False, Function() app.Measuring())
        Return title
    End Function

    <Fact>
    Public Sub SteeringShowsTheWayToTheWaypointWhileMeasuring()
        Using app As New Handheld()
            Dim dev = CourseEast(app)
            Dim lat1 = Gps(app, "lat1"), lon1 = Gps(app, "lon1"), lat2 = Gps(app, "lat2"), lon2 = Gps(app, "lon2")
            ' 5 m left of the course, a quarter of the way
            Dim title = MeasureAt(app, dev, lat1 + (lat2 - lat1) / 4 + 5 / 111132.0, lon1 + (lon2 - lon1) / 4, "pbTurnRight")
            ' At a quarter of a 200 m course, 150 m remain, so the shown distance must fall
            ' between 140 and 159 m.
            Assert.Matches("DTWp: 1[45]\dm", title)
            Assert.False(app.Ui(Function() app.Member(Of PictureBox)("pbStraightUp").Visible))
            ' 50 m east and 5 m north of the tower is pixel 84+50 = 134, 61−5 = 56.
            Assert.True(Dot(app, 134, 56, Color.Cyan))
            MeasureAt(app, dev, lat2, lon2, "pbArrived")
            ' 30 m past the waypoint, further east, shows the reversed arrow.
            MeasureAt(app, dev, lat2, lon2 + 30 / 80600.0, "pbReversed")
            ' Tab 3 has its own arrows. This view's left-turn arrow is named pbTurnLeftg.
            app.Tab = 3
            dev.Dispose()
            ' 5 m south of the course, the mirror of the earlier position, so the arrow turns
            ' left.
            dev = New Devices(Readings, {Fix(lat1 + (lat2 - lat1) / 4 - 5 / 111132.0, lon1 + (lon2 - lon1) / 4)})
            Handheld.Key(1006)
            Handheld.Eventually(True, Function() app.Ui(Function() app.Member(Of PictureBox)("pbTurnLeftg").Visible))
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
            dev.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub NavigationSetupTakesEffectOnTheNextMeasurement()
        Using app As New Handheld()
            Dim dev = CourseEast(app)
            Dim lat1 = Gps(app, "lat1"), lon1 = Gps(app, "lon1"), lat2 = Gps(app, "lat2"), lon2 = Gps(app, "lon2")
            ' Key 1003 opens the FormNavKey window. Its controls are set through Invoke, on that
            ' window's thread.
            Handheld.Key(1003)
            Dim setup = Handheld.Window(Of CesiumMag.FormNavKey)()
            setup.Invoke(New MethodInvoker(Sub()
                                               CType(Handheld.Get(setup, "txtNavThreshold"), TextBox).Text = "10"
                                               CType(Handheld.Get(setup, "ComboBoxColor"), ComboBox).SelectedIndex = 2
                                           End Sub))
            ' The pen stays cyan right after the change, since the new settings apply only from
            ' the next measurement.
            Assert.Equal(Color.Cyan.ToArgb(), app.Member(Of Pen)("myPen6").Color.ToArgb())
            ' With the threshold at 10, the same 5 m offset that turned right before now shows
            ' straight ahead.
            MeasureAt(app, dev, lat1 + (lat2 - lat1) / 4 + 5 / 111132.0, lon1 + (lon2 - lon1) / 4, "pbStraightUp")
            ' Colour index 2 gives a red pen, and the position dot is drawn red.
            Assert.Equal(Color.Red.ToArgb(), app.Member(Of Pen)("myPen6").Color.ToArgb())
            Assert.True(Dot(app, 134, 56, Color.Red))
            setup.Invoke(New MethodInvoker(Sub() CType(Handheld.Get(setup, "CheckBoxNavONLY"), CheckBox).Checked = True))
            ' lblNumH1 is cleared first, so any text appearing during this navigation-only run
            ' would be new.
            app.SetText("lblNumH1", "")
            Handheld.Key(1006)
            Handheld.WaitUntil(Function() app.Ui(Function() app.Form.Text).Contains("DTWp"), "no navigation")
            ' Half a second lets readings arrive before checking that the label stays empty.
            Thread.Sleep(500)
            Assert.Equal("", app.Text("lblNumH1"))
            Handheld.Key(1006)
            Handheld.Eventually(False, Function() app.Measuring())
            dev.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SavedMapIsTheMapAsShown()
        Using app As New Handheld()
            MakeMapFiles()
            LoadMap(app)
            app.Tab = 2
            ' a save that fails says so
            Dim save As Button = app.Member(Of Button)("btnFileMeasureMap")
            Handheld.Click(save)
            ' tower.bmp is a file, so a path inside it cannot be written and the save fails.
            Handheld.ChooseFile("/DiskOnChip/WP/tower.bmp/saved.bmp")
            Assert.Equal("Map NOT saved: /DiskOnChip/WP/tower.bmp/saved.bmp", Handheld.Answer("OK"))
            ' After the failure the save button is shown again, so a second save is possible.
            Handheld.WaitUntil(Function() app.Ui(Function() save.Visible), "the save button stayed hidden")
            Handheld.Click(save)
            Handheld.ChooseFile("/DiskOnChip/WP/saved.bmp")
            ' 54 header bytes plus 630 px × 2 bytes × 203 rows. 1260 bytes per row is a multiple
            ' of 4, so there is no row padding.
            Handheld.WaitUntil(Function() File.Exists("/DiskOnChip/WP/saved.bmp") AndAlso New FileInfo("/DiskOnChip/WP/saved.bmp").Length = 54 + 630 * 2 * 203, "no map saved")
            Dim bmp = File.ReadAllBytes("/DiskOnChip/WP/saved.bmp")
            Assert.Equal("BM", System.Text.Encoding.ASCII.GetString(bmp, 0, 2))
            ' Width, height and bits per pixel sit at offsets 18, 22 and 28 of the BMP header. 16
            ' bits means one 2-byte value per pixel.
            Assert.Equal(630, BitConverter.ToInt32(bmp, 18))
            Assert.Equal(203, BitConverter.ToInt32(bmp, 22))
            Assert.Equal(16, BitConverter.ToInt16(bmp, 28))
            ' rows run bottom-up; the tower's waypoint dot is cyan, 0x03FF in 5-5-5
            Assert.Equal(&H3FF, CInt(BitConverter.ToUInt16(bmp, 54 + (202 - 61) * 1260 + 84 * 2)))
            ' Column 300 on the same row is white, with all fifteen 5-5-5 bits set.
            Assert.Equal(&H7FFF, CInt(BitConverter.ToUInt16(bmp, 54 + (202 - 61) * 1260 + 300 * 2)))
        End Using
    End Sub

    <Fact>
    Public Sub PointerOverTheMapShowsItsEastingAndNorthing()
        Using app As New Handheld()
            MakeMapFiles()
            LoadMap(app)
            app.Tab = 2
            Dim map = app.Member(Of PictureBox)("PictureBoxMap")
            ' read in the same call, before a real pointer's move can change the title
            Assert.Equal("Easting: 630084.00     Northing: 4833439.00", app.Ui(Function()
                                                                                    ' Raise calls the protected OnMouseMove. At pixel
                                                                                    ' 84, 61 it gives 630000+84 and 4833500−61, the
                                                                                    ' values in the expected title.
                                                                                    Handheld.Raise(map, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 84, 61, 0))
                                                                                    Return app.Form.Text
                                                                                End Function))
        End Using
    End Sub

End Class
