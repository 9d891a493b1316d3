' Moves a waypoint selection marker across the map and draws a course line from a GPS fix to the
' selected waypoint. It also backs up the measurement data file to flash or to an external disk,
' cycles the tab pages, and loads startup settings from an INI file. WPUP, WPDOWN and
' SETCOURSELINE share idlastwpXY, an even index into the flat wpXY array of x,y pixel pairs. All
' three exit early unless waypoint mode is on and no measurement thread is running. Form1_Load
' sets the initial state and starts the keypad thread before reading the INI values in a fixed
' line order; any failure during that read falls back to LoadDefaultValues.
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances the selection to the next waypoint and wraps from the last to the first.
    ''' wpXY(idlastwpXY) is the x coordinate and wpXY(idlastwpXY + 1) the y coordinate. For example,
    ''' with NumOfWp = 3 the valid indices are 0, 2 and 4; from 4 the index is set to -2 and then
    ''' incremented to 0.
    ''' </summary>
    Public Sub WPUP(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim rect As Rectangle

        rect = New Rectangle

        ' Or evaluates both tests, and either one failing ends the handler before anything is
        ' drawn.
        If BtnWpMode.Text <> "WpModeON" Or GpsDataReceived.MeasureThreadAlive <> 0 Then Exit Sub

        ' The 10x10 rectangle is centred on the marker, so only the marker's area is invalidated
        ' and not the whole map.
        rect.Height = 10
        rect.Width = 10
        rect.Y = wpXY(idlastwpXY + 1) - 5
        rect.X = wpXY(idlastwpXY) - 5

        ' Repaints the currently selected marker cyan before the index moves; the newly selected
        ' one is then drawn red.
        Mapgrf.FillEllipse(Brushes.Cyan, wpXY(idlastwpXY) - 5, wpXY(idlastwpXY + 1) - 5, 10, 10)
        PictureBoxMap.Invalidate(rect)

        ' The last pair starts at NumOfWp*2-2; setting -2 here lets the increment below land on 0.
        If idlastwpXY >= cMapInfo.NumOfWp * 2 - 2 Then
            idlastwpXY = -2
        End If

        idlastwpXY += 2
        rect.Y = wpXY(idlastwpXY + 1) - 5
        rect.X = wpXY(idlastwpXY) - 5

        Mapgrf.FillEllipse(Brushes.Red, wpXY(idlastwpXY) - 5, wpXY(idlastwpXY + 1) - 5, 10, 10)
        PictureBoxMap.Invalidate(rect)
        ' Lets the two invalidated regions repaint before the cursor is moved.
        Application.DoEvents()

        ' Moves the cursor to the selected waypoint, shifted by 6 pixels in x and 48 in y.
        SelreliaSetCursor(wpXY(idlastwpXY) + 6, wpXY(idlastwpXY + 1) + 48)

    End Sub
    ''' <summary>
    ''' Moves the selection to the previous waypoint and wraps from the first to the last. For
    ''' example, with NumOfWp = 3 and the index at 0, it is set to 6 and then decremented to 4, the
    ''' last pair.
    ''' </summary>
    Public Sub WPDOWN(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim rect As Rectangle

        rect = New Rectangle

        If BtnWpMode.Text <> "WpModeON" Or GpsDataReceived.MeasureThreadAlive <> 0 Then Exit Sub

        rect.Height = 10
        rect.Width = 10
        rect.Y = wpXY(idlastwpXY + 1) - 5
        rect.X = wpXY(idlastwpXY) - 5

        Mapgrf.FillEllipse(Brushes.Cyan, wpXY(idlastwpXY) - 5, wpXY(idlastwpXY + 1) - 5, 10, 10)
        PictureBoxMap.Invalidate(rect)

        If idlastwpXY <= 0 Then
            idlastwpXY = cMapInfo.NumOfWp * 2
        End If
        ' An index past the last pair, such as 8 when NumOfWp is 3, is clamped to 6, so the
        ' decrement still lands on the last waypoint.
        If idlastwpXY > cMapInfo.NumOfWp * 2 - 2 Then
            idlastwpXY = cMapInfo.NumOfWp * 2
        End If


        idlastwpXY -= 2
        rect.Y = wpXY(idlastwpXY + 1) - 5
        rect.X = wpXY(idlastwpXY) - 5

        Mapgrf.FillEllipse(Brushes.Red, wpXY(idlastwpXY) - 5, wpXY(idlastwpXY + 1) - 5, 10, 10)
        PictureBoxMap.Invalidate(rect)
        Application.DoEvents()

        SelreliaSetCursor(wpXY(idlastwpXY) + 6, wpXY(idlastwpXY + 1) + 48)

    End Sub
    ''' <summary>
    ''' Reads a GPS fix, converts it to map pixels, and draws an orange line from the selected
    ''' waypoint to that position. The user is then asked whether to keep it. Along the way the
    ''' waypoint's map position is converted to latitude and longitude through GpsDataReceived.
    ''' </summary>
    Public Sub SETCOURSELINE(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim xe, ye, xs, ys As Integer
        Dim mybitmap As Bitmap
        Dim myPen As Pen
        Dim response As DialogResult

        If BtnWpMode.Text <> "WpModeON" Or GpsDataReceived.MeasureThreadAlive <> 0 Then Exit Sub

        ' No course is set while the measurement timer runs.
        If TimerMeasur.Enabled Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If CheckBoxUsingGPS.Checked And GPSComm.PortOpen Then

            xs = wpXY(idlastwpXY)
            ys = wpXY(idlastwpXY + 1)

            ' This exit leaves the cursor and panels unchanged.
            If CheckBoxMapNav.CheckState = CheckState.Unchecked Then Exit Sub
            PanelNumSensor1And2.Hide()

            ' The datum and the dX/dY/dZ offsets are pushed to the setup before reading, so the
            ' read uses them. Convert.ToInt32 throws on non-numeric box text.
            GpsDataReceived.Datum = ComboBoxEllipsoid.SelectedIndex
            GpsDataReceived.dX = Convert.ToInt32(txtboxdX.Text)
            GpsDataReceived.dY = Convert.ToInt32(txtboxdY.Text)
            GpsDataReceived.dZ = Convert.ToInt32(txtboxdZ.Text)
            SelreliaSetSetupInfo(GpsDataReceived)

            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()

            ' Tries up to five reads and jumps to sl0 on the first nonzero return. If all five
            ' return 0, the user is told the GPS is not initialized.
            For i As Integer = 5 To 1 Step -1
                If SelreliaReadGPS(GPSComm.mintHandle, GpsDataReceived) <> 0 Then GoTo sl0
            Next
            Cursor.Current = Cursors.Default
            Application.DoEvents()

            MessageBox.Show("GPS Not Initialized")
            Exit Sub
sl0:        SelreliaGetDataInfo(GpsDataReceived)
            GpsDataReceived.lat1 = GpsDataReceived.Lat
            GpsDataReceived.lon1 = GpsDataReceived.Lon
            ' Converts the fix to pixels: corner coordinate minus fix coordinate, divided by
            ' metres per pixel and then by the zoom scale. For example, TLEasting 500000, easting
            ' 500200 and ResX 2 give -100, and with scale 1 that is -100. Assigning the Double
            ' quotient to an Integer rounds it.
            xe = ((cMapInfo.TLEasting - GpsDataReceived.easting) / cMapInfo.ResX)
            ye = ((cMapInfo.TLNorthing - GpsDataReceived.northing) / cMapInfo.ResY)

            xe = xe / scale
            ye = ye / scale

            ' Drops the sign, so the pixel offset is positive whatever signs ResX, ResY and the
            ' difference carry.
            If xe < 0 Then xe = xe * -1
            If ye < 0 Then ye = ye * -1
            ' From here easting and northing no longer hold the GPS fix. They hold the selected
            ' waypoint's map position minus the dX/dY offset, which SelreliaUTMToLatLon converts.
            ' As on the drawn map, x grows eastward from the corner whatever the sign of ResX.
            ' lat1/lon1 keep the fix read above.
            GpsDataReceived.easting = cMapInfo.TLEasting + (xs * scale * Math.Abs(cMapInfo.ResX))
            GpsDataReceived.northing = cMapInfo.TLNorthing - (ys * scale * cMapInfo.ResY)
            GpsDataReceived.easting = GpsDataReceived.easting - GpsDataReceived.dX
            GpsDataReceived.northing = GpsDataReceived.northing - GpsDataReceived.dY

            SelreliaSetSetupInfo(GpsDataReceived)
            SelreliaUTMToLatLon()
        Else
            MessageBox.Show("GPS Not Initialized")
            Exit Sub
        End If

        ' Reads back the values filled in by the conversion.
        SelreliaGetDataInfo(GpsDataReceived)

        myPen = New Pen(Color.Orange)
        ' Snapshot of MAP taken before the line is drawn; if the course is rejected, it is drawn
        ' back over the map.
        mybitmap = New Bitmap(MAP)

        ' Drawing a second line one pixel down and right gives a two-pixel stroke.
        Mapgrf.DrawLine(myPen, xs, ys, xe, ye)
        Mapgrf.DrawLine(myPen, xs + 1, ys + 1, xe + 1, ye + 1)

        PictureBoxMap.Invalidate()
        Application.DoEvents()

        response = MessageBox.Show("Keep this course?", "Course", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If response = DialogResult.No Then
            Mapgrf.DrawImage(mybitmap, 0, 0)
            PictureBoxMap.Invalidate()
            Application.DoEvents()

            ' 500 lies outside any valid latitude or longitude, so it cannot be read as a stored
            ' fix.
            GpsDataReceived.lat1 = 500
            GpsDataReceived.lon1 = 500
            SelreliaSetSetupInfo(GpsDataReceived)
        Else
            ' Turning waypoint mode off makes WPUP, WPDOWN and this handler exit at their guards
            ' until the mode is turned back on.
            BtnWpMode.Text = "WpModeOFF"
        End If
        ' The pen and snapshot are disposed on both answers.
        myPen.Dispose()
        mybitmap.Dispose()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies the current data file to the flash backup folder. If a measurement is running, it
    ''' first runs the measure button's click handler and closes any open data file.
    ''' </summary>
    Public Sub PowerCriticalBackupDataToFlash(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Par As String
        Dim filenameFlash, filename As String

        filename = DataStoragePath
        ' As in BackupDataToFlash, "\TempMag Data" (13 characters) is replaced by the backup
        ' folder. For example, "\TempMag Data\a.dat" maps to "\DiskOnChip\DataBackup\a.dat".
        filenameFlash = "\DiskOnChip\DataBackup" + Mid(DataStoragePath, 14)

        ' This test runs after filenameFlash is built, so that line also runs when no path is set.
        If DataStoragePath = Nothing Then Exit Sub

        ' Invoke runs btnMeasure_Click on the button's thread, not on the caller's.
        If GpsDataReceived.MeasureThreadAlive = 1 Then btnMeasure.Invoke(New System.EventHandler(AddressOf btnMeasure_Click))

        ' Closing the handle and zeroing hFileOpen keeps later code from closing it a second time.
        If hFileOpen <> 0 Then SelreliaCloseFile(hFileOpen)       'close the open file if any
        hFileOpen = 0

        ' Paths already on the flash disk are not backed up, which avoids copying a file onto
        ' itself.
        Par = Mid(filename, 1, 13)

        If Par Like "\DiskOnChip*" Or Par Like "/DiskOnChip*" Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Me.Text = "Power Critical!  Backing up the data .Please Wait....."
        Application.DoEvents()
        ' Overwrites any earlier backup of the same name; copy failures are not caught here.
        File.Copy(filename, filenameFlash, True)
        Cursor.Current = Cursors.Default

        SelreliaRunAudio(1)
        Me.Text = ""
    End Sub
    ''' <summary>
    ''' Works in two modes. When "\Hard Disk" exists, every file in \DiskOnChip\DataBackup is copied
    ''' into a new time-stamped folder on it. Otherwise the current data file is copied into
    ''' \DiskOnChip\DataBackup.
    ''' </summary>
    Public Sub BackupDataToFlash(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Par As String
        Dim filenameFlash As String
        Dim FindItDir1, FindItDir2 As IO.DirectoryInfo
        Dim FindItDir3 As IO.DirectoryInfo
        Dim creationdir As IO.DirectoryInfo
        Dim fileEntries As String()
        Dim subdir As String

        If GpsDataReceived.MeasureThreadAlive = 1 Then Exit Sub         'first check if we measuring data

        FindItDir1 = New IO.DirectoryInfo("\Hard Disk")
        FindItDir2 = New IO.DirectoryInfo("\DiskOnChip\DataBackup")
        FindItDir3 = New IO.DirectoryInfo("\DiskOnChip")
        Dim pathLength As Integer = Len(DataStoragePath)
        Dim ss As String = DataStoragePath

        Par = Mid(ss, 1, 13)

        ' A path under \TempMag Data keeps only the part after that 13-character folder; any other
        ' path is appended whole.
        If Par Like "\TempMag Data" Or Par Like "/TempMag Data" Then
            filenameFlash = "\DiskOnChip\DataBackup" + Mid(DataStoragePath, 14, pathLength - 13)
        Else
            filenameFlash = "\DiskOnChip\DataBackup" + DataStoragePath
        End If

        If FindItDir1.Exists Then
            GetLocalTime(td)
            ' Builds the folder name from unpadded numbers. For example, hour 9 and minute 30 give
            ' "T930" followed by "D" and the year, month and day. If the name already exists,
            ' CreateSubdirectory returns the existing folder.
            subdir = "T" + Convert.ToString(td.wHour) + Convert.ToString(td.wMinute) + "D" + Convert.ToString(td.wYear) + Convert.ToString(td.wMonth) + Convert.ToString(td.wDay)
            creationdir = FindItDir1.CreateSubdirectory(subdir)
            Application.DoEvents()

            ' This mode copies the earlier backups, not DataStoragePath itself.
            fileEntries = Directory.GetFiles("\DiskOnChip\DataBackup")

            Cursor.Current = Cursors.WaitCursor
            SelreliaRunAudio(3)

            Me.Text = "TRANSFERING DATA TO DISK ON KEY...."
            Application.DoEvents()

            Dim entryName As String
            For Each entryName In fileEntries
                ' Mid from 23 skips "\DiskOnChip\DataBackup", which is 22 characters, keeping the
                ' leading backslash. For example, "\DiskOnChip\DataBackup\a.dat" becomes "\Hard
                ' Disk\T930…\a.dat".
                filenameFlash = "\Hard Disk\" + subdir + Mid(entryName, 23)
                File.Copy(entryName, filenameFlash, True)
                Application.DoEvents()
            Next
            Cursor.Current = Cursors.Default
            Me.Text = "TRANSFERE FINISHEDF1: TAB  F4: BACKUP  F6: MEASURE(->ON)"
            Application.DoEvents()

        Else
            If DataStoragePath = Nothing Then
                ' During automatic backup a missing file is skipped silently.
                If CBAutoDataBackup.Checked = False Then MessageBox.Show("No Data to Back up!")
                Exit Sub
            End If

            If hFileOpen <> 0 Then SelreliaCloseFile(hFileOpen)       'close the open file if any
            hFileOpen = 0

            Par = Mid(ss, 1, 13)

            If Par Like "\DiskOnChip*" Or Par Like "/DiskOnChip*" Then
                Exit Sub
            End If

            ' Creates the backup folder on first use, so the copy below has a target.
            If FindItDir2.Exists = False Then
                FindItDir3.CreateSubdirectory("DataBackup")
            End If
            Cursor.Current = Cursors.WaitCursor
            Me.Text = "BACKING: " + ss + "TO: " + filenameFlash + "Please Wait....."
            Application.DoEvents()

            ' Any copy failure is reported as low flash memory and ends the backup without the
            ' finished title.
            Try
                File.Copy(ss, filenameFlash, True)
            Catch
                MessageBox.Show("Flash Card.. MEMORY LOW.Backup ABORTED", " LEVEL CRITICAL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try

            Me.Text = "BACKUP FINISHEDF1: TAB  F4: BACKUP  F6: MEASURE(->ON)"
            Cursor.Current = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' While measuring, swaps between tabs 2 and 3 unless navigation-only is checked. Otherwise it
    ''' cycles through tabs 0 to 5 and wraps after 5.
    ''' </summary>
    Public Sub UpdateTabControl1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If GpsDataReceived.MeasureThreadAlive = 1 Then

            If Nform.CheckBoxNavONLY.Checked Then Exit Sub
            If TabControl1.SelectedIndex = 2 Then
                TabControl1.SelectedIndex = 3
                GoTo usl0
            End If
            If TabControl1.SelectedIndex = 3 Then
                TabControl1.SelectedIndex = 2
                GoTo usl0
            End If
            Exit Sub
usl0:       TabControl1.Update()

        Else
            If TabControl1.SelectedIndex = 5 Then
                TabControl1.SelectedIndex = 0
            Else
                TabControl1.SelectedIndex += 1
            End If
            TabControl1.Update()
        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim MyIni As IO.StreamReader
        Dim dir As Integer
        Dim found As Boolean
        Dim str As String

        SelreliaSetAppearance()
        SelreliaSetCursor(btnInitMag.Location.X, 5)
        SensorPower = 0
        Contrast = 185
        Backlight = 255
        LightToggle = 0
        PORT_D_IO = &H0
        AudioToggle = 0
        ' scale is the zoom divisor used by SETCOURSELINE; it starts at 1, meaning no zoom.
        scale = 1

        HeaterControl = 0
        ContrastControl = 1
        GPSRunning = 0
        BattContToggle = True
        idlastwpXY = 0
        ApplicationON = 1

        GpsDataReceived.BackFromSleep = 0
        SelreliaSetSetupInfo(GpsDataReceived)

        ' Back buffers are sized to their panels. Filling with the larger form size still covers
        ' the whole bitmap.
        bitmap = New Bitmap(PanelGraph.Size.Width, PanelGraph.Size.Height)
        grf = Graphics.FromImage(bitmap)
        grf.FillRectangle(New SolidBrush(Color.White), 0, 0, Me.Size.Width, Me.Size.Height)

        TraceBitmap = New Bitmap(PanelTrace.Size.Width, PanelTrace.Size.Height)
        grfTrace = Graphics.FromImage(TraceBitmap)
        grfTrace.FillRectangle(New SolidBrush(Color.Cyan), 0, 0, Me.Size.Width, Me.Size.Height)
        TraceScale = 1

        ' Mono runs Control.Invoke on the calling thread while the control has no window yet, so
        ' the keypad thread's targets get their windows here, on the UI thread.
        For Each target As Control In New Control() {btnMeasure, TabControl1, btnInitMag, btnStartGPS, btnEnterNotes, btnGraphicRecall, btnPPS, btnOpenDataFile, btnNavThreshold, btnTextReader, btnSaveNewSetup, BtnWpMode, btnGridSet}
            Dim window As IntPtr = target.Handle
        Next
        ' Starts only after the handle loop above, so the keypad thread's targets already have
        ' their windows.
        myKeyPadThread.Priority = ThreadPriority.Lowest
        myKeyPadThread.Start()

        ' The event handle is stored in GpsDataReceived before SelreliaSetSetupInfo, so the next call
        ' passes it on.
        hEvent_UI_Measure = CreateEvent(1, False, False, "UI_Measure")
        GpsDataReceived.hUI_Measure = hEvent_UI_Measure
        SelreliaSetSetupInfo(GpsDataReceived)

        ' Only the priority is set here; this thread is not started in this method.
        myUI_MeasureThread.Priority = ThreadPriority.Lowest

        ' Clears the shared GPS/measurement flags and handles, so each handler's
        ' MeasureThreadAlive guard starts open.
        GpsDataReceived.FlagsDLLOut = 0
        GpsDataReceived.hCom1H1H2 = 0
        GpsDataReceived.hGPSComm = 0
        GpsDataReceived.hCom3H3H4 = 0
        GpsDataReceived.MeasureThreadAlive = 0
        GpsDataReceived.AutoSTinc = 0
        GpsDataReceived.Line = 0
        GpsDataReceived.Station = 0
        GpsDataReceived.ValidReading = 0

        ' Creates the data folder even when no INI exists, because the backup code maps paths
        ' under it.
        If Directory.Exists("\TempMag Data") = False Then Directory.CreateDirectory("\TempMag Data")

        found = File.Exists("\DiskOnChip\Cmag\Cmag.ini")
        ' Without an INI, the controls keep their designer values and the timer setup at the end
        ' of this method is skipped.
        If found = False Then Exit Sub

        MyIni = New IO.StreamReader("\DiskOnChip\Cmag\Cmag.ini")
        Try
            ' Each INI line holds one value starting at character 15, after a 14-character label.
            ' Values are read strictly in file order, so inserting a line shifts every later
            ' value.
            txtSurvayName.Text = Mid(MyIni.ReadLine(), 15)
            txtOperatorName.Text = Mid(MyIni.ReadLine(), 15)

            txtLatitude.Text = Mid(MyIni.ReadLine(), 15)        'Lat
            txtLongitude.Text = Mid(MyIni.ReadLine(), 15)        'Lon
            txtAltitude.Text = Mid(MyIni.ReadLine(), 15)        'Elevation

            tboxLine.Text = Mid(MyIni.ReadLine(), 15)
            tboxStation.Text = Mid(MyIni.ReadLine(), 15)
            tboxStationInc.Text = Mid(MyIni.ReadLine(), 15)
            tboxLineInc.Text = Mid(MyIni.ReadLine(), 15)

            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            ' A stored -1, meaning no selection, is mapped to the first item.
            If dir = -1 Then ComboBoxLineDir.SelectedIndex = 0 Else ComboBoxLineDir.SelectedIndex = dir

            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            If dir = -1 Then ComboBoxStationDir.SelectedIndex = 0 Else ComboBoxStationDir.SelectedIndex = dir

            str = Mid(MyIni.ReadLine(), 15)
            CheckBoxAutoStationInc.Checked = True
            ' Only an exact "False" unchecks the box; any other text leaves it checked.
            If String.Compare(str, "False") = 0 Then CheckBoxAutoStationInc.Checked = False

            ComboBoxMode.SelectedIndex = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            ComboBoxReadTime.SelectedIndex = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            tboxCycleTime.Text = Mid(MyIni.ReadLine(), 15)
            tboxField.Text = Mid(MyIni.ReadLine(), 15)

            tboxBaseField.Text = Mid(MyIni.ReadLine(), 15)

            ComboBoxBW.SelectedIndex = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))

            TextBoxHipChain.Text = Mid(MyIni.ReadLine(), 15)

            str = Mid(MyIni.ReadLine(), 15)
            CheckBoxHC.Checked = False

            txtPitch.Text = Mid(MyIni.ReadLine(), 15)

            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            If dir = -1 Then ComboBoxSensorSep.SelectedIndex = 0 Else ComboBoxSensorSep.SelectedIndex = dir

            str = Mid(MyIni.ReadLine(), 15)
            RadioButton1.Checked = False
            ' Only an exact "True" checks each radio button.
            If String.Compare(str, "True") = 0 Then RadioButton1.Checked = True
            str = Mid(MyIni.ReadLine(), 15)
            RadioButton2.Checked = False
            If String.Compare(str, "True") = 0 Then RadioButton2.Checked = True
            str = Mid(MyIni.ReadLine(), 15)
            RadioButton3.Checked = False
            If String.Compare(str, "True") = 0 Then RadioButton3.Checked = True
            str = Mid(MyIni.ReadLine(), 15)
            RadioButton4.Checked = False
            If String.Compare(str, "True") = 0 Then RadioButton4.Checked = True

            str = Mid(MyIni.ReadLine(), 15)
            CheckBoxMapNav.Checked = True
            If String.Compare(str, "False") = 0 Then CheckBoxMapNav.Checked = False

            str = Mid(MyIni.ReadLine(), 15)
            CheckBoxUsingGPS.Checked = True
            If String.Compare(str, "False") = 0 Then CheckBoxUsingGPS.Checked = False
            txtGPSOffset.Text = Mid(MyIni.ReadLine(), 15)


            GraphDataIndex = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            If GraphDataIndex = -1 Then GraphDataIndex = 0

            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            If dir = -1 Then ComboBoxScaleGraphic.SelectedIndex = 0 Else ComboBoxScaleGraphic.SelectedIndex = dir

            Save_WP_File_Name = Mid(MyIni.ReadLine(), 15)
            ' The waypoint file is loaded right away from the name just read.
            LoadWP_File()

            Save_MapInfo_File_Name = Mid(MyIni.ReadLine(), 15)
            Load_MapInfo()

            MapFile.FileName = Mid(MyIni.ReadLine(), 15)

            'GPS COO index
            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            ' For this combo a stored -1 maps to item 1, not 0.
            If dir = -1 Then ComboBoxGPSCOO.SelectedIndex = 1 Else ComboBoxGPSCOO.SelectedIndex = dir

            txtboxdX.Text = Mid(MyIni.ReadLine(), 15)
            txtboxdY.Text = Mid(MyIni.ReadLine(), 15)
            txtboxdZ.Text = Mid(MyIni.ReadLine(), 15)

            str = Mid(MyIni.ReadLine(), 15)
            CheckBoxExtGPS.Checked = True
            ComboBoxExtBaud.Enabled = True

            ' The baud index applies because the combo was enabled just above; -1 falls back to 0.
            str = Mid(MyIni.ReadLine(), 15)
            ComboBoxExtBaud.SelectedIndex = 0
            If ComboBoxExtBaud.Enabled Then
                ComboBoxExtBaud.SelectedIndex = Convert.ToInt32(str)
                If ComboBoxExtBaud.SelectedIndex = -1 Then ComboBoxExtBaud.SelectedIndex = 0
            End If

            Nform.txtNavThreshold.Text = Mid(MyIni.ReadLine(), 15)

            dir = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))
            If dir = -1 Then dir = 0
            Nform.ComboBoxColor.SelectedIndex = dir

            str = Mid(MyIni.ReadLine(), 15)
            Nform.CheckBoxTrace.Checked = False
            If String.Compare(str, "True") = 0 Then Nform.CheckBoxTrace.Checked = True

            str = Mid(MyIni.ReadLine(), 15)
            Nform.CheckBoxOffCourse.Checked = False
            If String.Compare(str, "True") = 0 Then Nform.CheckBoxOffCourse.Checked = True

            'ellipsoid
            ComboBoxEllipsoid.SelectedIndex = Convert.ToInt32(Mid(MyIni.ReadLine(), 15))

            ' The map is displayed once the map file, map info and ellipsoid are set.
            Display_Map(1)
            str = Mid(MyIni.ReadLine(), 15)
            CBAutoDataBackup.Checked = False
            If String.Compare(str, "True") = 0 Then CBAutoDataBackup.Checked = True

            mouse_position.X = 0
            mouse_position.Y = 0

        Catch
            ' Any exception in the read lands here. OK loads the defaults; Cancel keeps the values
            ' read before the failure.
            If MessageBox.Show("Parameter Load ERROR, Please check your Setup or OK to load default settings", "INI FILE ERROR", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                LoadDefaultValues()
            End If
        End Try

        ' Closes the reader on both the success and failure paths.
        MyIni.Close()

        ' The interval in milliseconds is 1000 divided by the readings per second in the combo
        ' text. For example, "4" gives 250, which the next check raises to 500.
        ReadTime = Convert.ToInt32(1000 / Convert.ToDecimal(ComboBoxReadTime.Text))
        TimerMeasur.Interval = ReadTime

        If ReadTime < 500 Then TimerMeasur.Interval = 500

        ' In mode 2 the cycle-time text is used directly as the interval in milliseconds,
        ' overriding the 500 minimum.
        If ComboBoxMode.SelectedIndex = 2 Then TimerMeasur.Interval = Convert.ToInt32(tboxCycleTime.Text)

        ' The Integer 5 is converted to the text "5".
        txtOS.Text = 5

    End Sub
    ''' <summary>
    ''' Sets every setting the INI load covers to a fixed value, in the same order as the file. It
    ''' is reached when the user accepts defaults after a load error.
    ''' </summary>
    Private Sub LoadDefaultValues()

        txtSurvayName.Text = "Fentetix Survey"
        txtOperatorName.Text = "Seltaza Zenrera"

        txtLatitude.Text = "0"
        txtLongitude.Text = "0"
        txtAltitude.Text = "0"

        tboxLine.Text = "0"
        tboxStation.Text = "0"
        tboxStationInc.Text = "0"
        tboxLineInc.Text = "0"

        ComboBoxLineDir.SelectedIndex = 0
        ComboBoxStationDir.SelectedIndex = 0
        CheckBoxAutoStationInc.Checked = False
        ' The read time index 3 then drives the timer interval computed after the load.
        ComboBoxMode.SelectedIndex = 1
        ComboBoxReadTime.SelectedIndex = 3

        tboxCycleTime.Text = "1"
        tboxField.Text = "57000"

        tboxBaseField.Text = "57000"
        ComboBoxBW.SelectedIndex = 3

        TextBoxHipChain.Text = "1"
        CheckBoxHC.Checked = False

        txtPitch.Text = "100"
        ComboBoxSensorSep.SelectedIndex = 0

        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False

        CheckBoxMapNav.Checked = True
        CheckBoxUsingGPS.Checked = True
        txtGPSOffset.Text = "1.5"

        GraphDataIndex = 2
        ComboBoxScaleGraphic.SelectedIndex = 0

        ' Empty names leave no waypoint, map-info or map file selected.
        Save_WP_File_Name = ""
        Save_MapInfo_File_Name = ""
        MapFile.FileName = ""

        ComboBoxGPSCOO.SelectedIndex = 0
        ComboBoxEllipsoid.SelectedIndex = 24
        txtboxdX.Text = "0"
        txtboxdY.Text = "0"
        txtboxdZ.Text = "0"


        CheckBoxExtGPS.Checked = False
        ComboBoxExtBaud.Enabled = False
        ComboBoxExtBaud.SelectedIndex = 0

        Nform.txtNavThreshold.Text = "1"
        Nform.ComboBoxColor.SelectedIndex = 0
        Nform.CheckBoxTrace.Checked = False
        Nform.CheckBoxOffCourse.Checked = False

        mouse_position.X = 0
        mouse_position.Y = 0
    End Sub

    Private Sub ComboBoxMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxMode.SelectedIndexChanged

    End Sub

    Private Sub tboxCycleTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tboxCycleTime.TextChanged

    End Sub

    ''' <summary>
    ''' Only on tab 4 does this copy the latitude, longitude and altitude boxes into the survey
    ''' setup fields.
    ''' </summary>
    Private Sub btnGridSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridSet.Click

        If TabControl1.SelectedIndex <> 4 Then Return
        txtLatitude.Text = txtBoxLat.Text
        txtLongitude.Text = txtBoxLong.Text
        txtAltitude.Text = txtBoxAlt.Text

    End Sub
End Class
