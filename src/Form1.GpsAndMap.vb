' Drives a serial GPS receiver and a map view for the form. A timer reads NMEA text from GPSComm,
' fills the position text boxes and can mark the fix on a world map bitmap. File dialogs load a
' waypoint list into wpoints and a map registry into cMapInfo. Display_Map then projects each
' stored waypoint through SelreliaLatLonToUTM onto a copy of a chosen image, so both files should
' be loaded before it runs. btnStartGPS and btnPPS stop TimerGPS, prepare the port, set
' SkipFirstGPS and restart the timer, whose first tick only purges stale input.
Imports Microsoft.WindowsCE.Forms
Imports CallAppModule

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "GPS"
    ''' <summary>
    ''' Switches between Panel5 and the world map picture box, so exactly one of the two is enabled
    ''' and visible at a time.
    ''' </summary>
    Private Sub CheckBoxGPSMAPView_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGPSMAPView.CheckStateChanged
        If CheckBoxGPSMAPView.Checked = True Then
            Panel5.Enabled = False
            Panel5.Visible = False
            PictureBoxGPSview.Enabled = True
            PictureBoxGPSview.Visible = True
        Else
            Panel5.Enabled = True
            Panel5.Visible = True
            PictureBoxGPSview.Enabled = False
            PictureBoxGPSview.Visible = False
        End If

    End Sub
    'Navigate
    Private Sub btnOpenWpFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenWpFile.Click

        Dim openfile As OpenFileDialog
        openfile = New OpenFileDialog

        openfile.Filter = "Wp's Text Files (*.wpt)|*.wpt"
        ' The initial folder is set only when it exists, so the dialog falls back to its default
        ' location otherwise.
        If IO.Directory.Exists("\Storage Card\WP") = True Then
            openfile.InitialDirectory = "\Storage Card\WP"
        End If

        openfile.ShowDialog()
        ' The stored name is cleared before the selection is checked, so a cancelled dialog leaves
        ' it empty and LoadWP_File then returns at once.
        Save_WP_File_Name = ""

        Dim Fileopen As String = openfile.FileName
        ' ShowDialog's result is not examined; an empty FileName is what marks a cancelled dialog.
        If Fileopen = "" Then
            Return
        End If

        Save_WP_File_Name = Fileopen
        '******************************   load file

        Me.LoadWP_File()

    End Sub
    ''' <summary>
    ''' Reads the file named in Save_WP_File_Name. The first line must match the expected header,
    ''' the second is skipped, and the third holds "label:count". Each following line holds
    ''' "lat,lon". The values go into the flat wpoints array in pairs, which Display_Map later reads
    ''' as Lat at even and Lon at odd indices.
    ''' </summary>
    Private Sub LoadWP_File()

        If Save_WP_File_Name = "" Then
            Exit Sub
        End If

        Dim myStreamReader As New System.IO.StreamReader(Save_WP_File_Name)
        Dim NumOfWp As Integer
        Dim fentetixWpFile As String = myStreamReader.ReadLine
        ' On a header mismatch the reader is closed here because the Close at the end is never
        ' reached on this path.
        If fentetixWpFile <> "Fentetix Wp File" Then
            myStreamReader.Close()
            MessageBox.Show("This is not Wp File")
            Exit Sub
        End If

        Dim Stemp() As String
        Dim lineText As String

        Try
            ' The first ReadLine discards the second line of the file; the second one reads the
            ' count line.
            lineText = myStreamReader.ReadLine
            lineText = myStreamReader.ReadLine


            Stemp = Split(lineText, ":")

            ' The count is the text after the first colon. For example, "Waypoints:3" gives 3, and
            ' a line without a colon throws into the Catch below.
            NumOfWp = Convert.ToInt32(Stemp(1))
            cMapInfo.NumOfWp = NumOfWp
            I = 0


            NumOfWp = NumOfWp * 2
            Do Until I = NumOfWp

                lineText = myStreamReader.ReadLine

                ' In VB, a string compared to Nothing with = is also true when the string is
                ' empty, so both end of file and a blank line end the loop.
                If lineText = Nothing Then
                    Exit Do
                End If

                Stemp = Split(lineText, ",")


                ' A line such as "45.5,10.25" stores 45.5 in wpoints(I) and 10.25 in wpoints(I +
                ' 1).
                wpoints(I) = Convert.ToDouble(Stemp(0))
                wpoints(I + 1) = Convert.ToDouble(Stemp(1))

                I = I + 2

            Loop
        Catch
            ' Any parse or index error lands here with the same message as a bad header; pairs
            ' read before the failure stay in wpoints.
            MessageBox.Show("This is not Wp File")
        End Try
        myStreamReader.Close()

        '********************************************************
    End Sub
    ' Mono raises only CheckedChanged when code sets Checked, so these handlers take both events.
    Private Sub CheckBoxMapNav_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxMapNav.CheckStateChanged, CheckBoxMapNav.CheckedChanged
        ' Checking map navigation also checks CheckBoxUsingGPS, whose own handler then disables
        ' Panel3. Unchecking hides the file buttons, the map and the threshold button. It does not
        ' touch btnFileMeasureMap, Panel6 or CheckBoxUsingGPS.
        If CheckBoxMapNav.CheckState = CheckState.Checked Then

            CheckBoxUsingGPS.CheckState = CheckState.Checked

            btnOpenMapFile.Enabled = True
            btnOpenMapFile.Visible = True

            btnOpenMapInfo.Enabled = True
            btnOpenMapInfo.Visible = True

            btnOpenWpFile.Enabled = True
            btnOpenWpFile.Visible = True


            PictureBoxMap.Show()

            btnFileMeasureMap.Enabled = True
            btnFileMeasureMap.Visible = True

            btnNavThreshold.Enabled = True
            btnNavThreshold.Visible = True


            PictureBoxMap.Enabled = True
            PictureBoxMap.Visible = True
            Panel6.Visible = True

        Else
            btnOpenMapFile.Enabled = False
            btnOpenMapFile.Visible = False

            btnOpenMapInfo.Enabled = False
            btnOpenMapInfo.Visible = False

            btnOpenWpFile.Enabled = False
            btnOpenWpFile.Visible = False

            PictureBoxMap.Hide()

            btnNavThreshold.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Panel3 is usable only while GPS use is off.
    ''' </summary>
    Private Sub CheckBoxUsingGPS_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxUsingGPS.CheckStateChanged, CheckBoxUsingGPS.CheckedChanged
        If CheckBoxUsingGPS.CheckState = CheckState.Checked Then


            Panel3.Enabled = False


        Else

            Panel3.Enabled = True


        End If
    End Sub


    Private Sub btnPPSCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPSCheck.Click
        ' The timer is stopped so no tick reads the port while SelreliaSetupGPS uses it.
        TimerGPS.Enabled = False
        ' The value 7 is passed to SelreliaSetupGPS as given; the timer is restarted right after
        ' the call returns.
        SelreliaSetupGPS(GPSComm.mintHandle, 7)
        TimerGPS.Enabled = True

    End Sub

    Private Sub btnPPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPPS.Click

        ' The handler does nothing unless the tab at index 4 is selected.
        If Me.TabControl1.SelectedIndex <> 4 Then Return


        ' The timer stays off during the sync so a tick cannot read the port while it is closed
        ' or while the time pulse is hooked.
        TimerGPS.Enabled = False
        With GPSComm
            ' The port is closed before CommPort is changed and reopened after. If setting the
            ' port fails, the handler restores the title and returns with TimerGPS still off.
            If .PortOpen Then .PortOpen = False
            Try
                .CommPort = 11
            Catch
                err = GetLastError()
                MessageBox.Show(" GPS Syncronization error")
                Me.Text = "ENVI CS.... F1:TAB   F2:InitGPS   F3:SyncGPS   F4:BACKUP  F5:MarkGrid   F6:MEASURE(->ON)"
                Cursor.Current = Cursors.Default
                Return
            End Try
            .PortOpen = True
        End With
        Cursor.Current = Cursors.WaitCursor
        btnPPS.Enabled = False
        Application.DoEvents()
        Me.Text = "GPS Sync....     F1:TAB   F2:InitGPS   F3:SyncGPS   F4:BACKUP  F5:MarkGrid   F6:MEASURE(->ON)"


        ' HookEXT_INT reports failure as 0. On that path TimerGPS and btnPPS both stay disabled
        ' until btnStartGPS is used again.
        Dim Success As Integer = HookEXT_INT(GPSComm.mintHandle)
        If Success = 0 Then
            MessageBox.Show(" GPS Sync.Error ..Please check your GPS and try again")
            Cursor.Current = Cursors.Default
            Return
        End If


        SelreliaSyncToRTC()
        ' After the sync, SkipFirstGPS makes the next tick only purge the receive buffer. btnPPS
        ' is enabled again later by the tick, once a longitude is shown.
        SkipFirstGPS = True
        TimerGPS.Enabled = True
        Cursor.Current = Cursors.Default
        Application.DoEvents()


    End Sub
    Private Sub btnStartGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartGPS.Click

        ' Like btnPPS, this handler only runs from the tab at index 4.
        If Me.TabControl1.SelectedIndex <> 4 Then Return


        btnPPS.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        TimerGPS.Enabled = False
        Me.Text = "Acquiring  GPS Lock..... "

        Application.DoEvents()
        With GPSComm
            ' The port is set up only for an external GPS. When CheckBoxExtGPS is unchecked,
            ' nothing in this block runs and TimerGPS stays off.
            If Me.CheckBoxExtGPS.CheckState = CheckState.Checked Then

                If .PortOpen Then .PortOpen = False
                Try
                    .CommPort = 11
                Catch
                    err = GetLastError()
                    MessageBox.Show(" GPS Syncronization error")
                    Me.Text = "ENVI CS.... F1:TAB   F2:InitGPS   F3:SyncGPS   F4:BACKUP  F5:MarkGrid   F6:MEASURE(->ON)"
                    Cursor.Current = Cursors.Default
                    Return
                End Try

                .InputLen = 1000
                .OutputLen = 50
                .Timeout = 1
                .DataBits = 8
                ' An empty baud box is filled with 57600 first, so the conversion on the next line
                ' has a number to parse. Non-numeric text there makes Convert.ToInt32 throw.
                If Me.ComboBoxExtBaud.Text = Nothing Then ComboBoxExtBaud.Text = 57600
                .BaudRate = Convert.ToInt32(Me.ComboBoxExtBaud.Text)
                .Parity = "N"
                .StopBits = 1
                ' The port is opened only after every setting has been applied.
                If .PortOpen = False Then .PortOpen = True


                ' Makes the first tick discard whatever arrived before the port was ready.
                SkipFirstGPS = True

                TimerGPS.Enabled = True
                Cursor.Current = Cursors.Default

            End If
        End With

    End Sub
    ''' <summary>
    ''' Each tick takes one read from the port. If it looks like a usable NMEA sentence, the tick
    ''' shows the fields and stores Lat and Lon in GpsDataReceived. It then purges both port buffers
    ''' and, when the map view is on, marks the fix on the world map. A rejected read jumps to
    ''' Start, which purges the receive buffer, clears SkipFirstGPS and ends the tick through Done,
    ''' so there is no retry within the same tick.
    ''' </summary>
    Private Sub TimerGPS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerGPS.Tick

        Dim GPSError As Integer

        ' The Start label sits inside this block so that the rejection paths below share the same
        ' purge-and-exit steps.
        If SkipFirstGPS = True Then
Start:      Module2.Comm.PurgeComm(GPSComm.mintHandle, Module2.Comm.PURGE_RXCLEAR)
            SkipFirstGPS = False
            GPSError = 0
            GoTo Done
        End If
        GPSError = GPSError + 1
        If GPSError >= 20 Then
            MessageBox.Show(" GPS Error ..Please check your GPS and try again")

            Exit Sub
        End If
        '- get a sentence
        Dim gpsData As String = GPSComm.Input(146)

        ' - is it an NMEA sentence (if not get the next one); a read of under eight characters is not
        If Len(gpsData) < 8 Then GoTo Start
        ' Only text starting with "$GP" is accepted. In "$GPGGA,123519,..." index 6 is the comma
        ' after the type, so a comma at index 7 means an empty time field and the read is dropped.
        If gpsData(0) <> "$" Then GoTo Start
        If gpsData(1) <> "G" Then GoTo Start
        If gpsData(2) <> "P" Then GoTo Start
        If gpsData(7) = "," Then GoTo Start

        ' - parse the sentence - if it isn't valid, discard it and get the next
        '  one)
        Dim gpsDataParts() As String = Split(gpsData, ",")
        ' At least 15 comma-separated fields are needed, because the GGA-style layout read below
        ' goes up to index 9 or, in the second branch, to index 20.
        Dim gpsDataLen As Integer = gpsDataParts.Length

        If gpsDataLen < 15 Then GoTo Start
        ' - display the full sentence on the GPS form

        If txtBoxGPSOut.Visible = True Then

            txtBoxGPSOut.Text = gpsData

        End If

        '- display values extracted from the valid sentence on the GPS form
        Try
            ' When the fourth character is "R", the same fields are taken 11 positions further on:
            ' time at 12 instead of 1, latitude at 13 instead of 2, satellites at 18 instead of 7.
            ' That branch also shows the quality field at 17.
            If gpsData(3) <> "R" Then
                ' A time field of "123519.00" is shown as "12:35:19.00 GMT"; a time field under
                ' two characters long throws into the Catch.
                txtBoxUTC.Text = gpsDataParts(1).Substring(0, 2) & ":" & gpsDataParts(1).Substring(2, 2) & ":" & gpsDataParts(1).Substring(4) & " GMT"
                txtBoxLat.Text = GPSToDecimalDegrees(gpsDataParts(2), gpsDataParts(3)).ToString()
                txtBoxLong.Text = GPSToDecimalDegrees(gpsDataParts(4), gpsDataParts(5)).ToString()
                txtBoxAlt.Text = gpsDataParts(9)
                txtBoxSat.Text = gpsDataParts(7)
                txtBoxHDOP.Text = gpsDataParts(8)
            Else
                txtBoxUTC.Text = gpsDataParts(12).Substring(0, 2) & ":" & gpsDataParts(12).Substring(2, 2) & ":" & gpsDataParts(12).Substring(4) & " GMT"
                txtBoxLat.Text = GPSToDecimalDegrees(gpsDataParts(13), gpsDataParts(14)).ToString()
                txtBoxLong.Text = GPSToDecimalDegrees(gpsDataParts(15), gpsDataParts(16)).ToString()
                txtBoxAlt.Text = gpsDataParts(20)
                txtboxgpsqual.Text = gpsDataParts(17)
                txtBoxSat.Text = gpsDataParts(18)
                txtBoxHDOP.Text = gpsDataParts(19)
            End If

            ' Lat and Lon are parsed back from the text that was just written, so GpsDataReceived
            ' always matches what is shown.
            GpsDataReceived.Lat = Convert.ToDouble(Me.txtBoxLat.Text)
            GpsDataReceived.Lon = Convert.ToDouble(Me.txtBoxLong.Text)

            ' An empty longitude also compares equal to Nothing here, so the running state is set
            ' only once longitude text has been written.
            If txtBoxLong.Text <> Nothing Then
                btnPPS.Enabled = True
                Me.Text = "GPS Running... F1:TAB   F2:InitGPS   F3:SyncGPS   F4:BACKUP  F5:MarkGrid   F6:MEASURE(->ON)"
                GPSRunning = 1
            End If
        Catch ex As Exception
            ' A malformed field ends the tick before the purge and the map plotting, so the next
            ' tick reads whatever is still buffered.
            Exit Sub
        End Try

        ' Both buffers are cleared, so every tick starts from new sentences.
        Module2.Comm.PurgeComm(GPSComm.mintHandle, Module2.Comm.PURGE_TXCLEAR Or Module2.Comm.PURGE_RXCLEAR)
        ' Plotting runs when the box is checked or indeterminate.
        If CheckBoxGPSMAPView.CheckState <> CheckState.Unchecked Then

            ' The copy of the picture box image is made once, and later ticks draw onto the same
            ' copy, so every fix plotted stays on the map.
            If GPSVIEWMAP Is Nothing Then

                GPSVIEWMAP = New Bitmap(PictureBoxGPSview.Image)
                GPSVIEWMAPgrf = Graphics.FromImage(GPSVIEWMAP)
                GPSVIEWMAPgrf.DrawImage(GPSVIEWMAP, 0, 0)

            End If

            Dim column As Integer
            Dim row As Integer
            Const BitMapyd As Double = 90
            Const BitMapxd As Double = 180 * -1

            Const grid_s As Double = 1.063 'pixels per degree


            ' This is a plate carree world map with 1.063 px per degree: the row comes from 90 -
            ' lat and the column from lon + 180. For lat 45, lon 10 the row is 48 and the column
            ' is 202.
            row = (GpsDataReceived.Lat - BitMapyd) * (grid_s * -1)
            column = (GpsDataReceived.Lon - BitMapxd) * grid_s

            Dim z As Integer
            ' Each pass sets pixels out to z + 2, so with z up to 10 the cross arms reach 12
            ' pixels on each side of the fix.
            For z = 0 To 10 Step 1
                GPSVIEWMAP.SetPixel(column + z, row, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column + z + 1, row, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column + z + 2, row, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column - z, row, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column - z - 1, row, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column - z - 2, row, Color.DarkRed)

                GPSVIEWMAP.SetPixel(column, row + z, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row + z + 1, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row + z + 2, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row - z, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row - z - 1, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row - z - 2, Color.DarkRed)
                GPSVIEWMAP.SetPixel(column, row - z - 1, Color.DarkRed)
            Next

            ' Three rings of radius 10, 11 and 12 around the fix match the reach of the cross
            ' arms.
            GPSVIEWMAPgrf.DrawEllipse(Pens.IndianRed, column - 10, row - 10, 20, 20)
            GPSVIEWMAPgrf.DrawEllipse(Pens.IndianRed, column - 11, row - 11, 22, 22)
            GPSVIEWMAPgrf.DrawEllipse(Pens.IndianRed, column - 12, row - 12, 24, 24)

            ' Invalidate makes PictureBoxGPSview_Paint draw the updated copy.
            PictureBoxGPSview.Invalidate()

        End If
' Both the skip path and every rejected read finish here.
Done:


    End Sub
    Private Sub PictureBoxGPSview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxGPSview.Paint

        ' Until the first fix is plotted there is no copy, so nothing extra is painted.
        If GPSVIEWMAP Is Nothing Then Return

        e.Graphics.DrawImage(GPSVIEWMAP, 0, 0)

    End Sub
    ''' <summary>
    ''' Converts an NMEA "dddmm.mmmm" value to signed decimal degrees. The fraction from the dot on,
    ''' the two digits before the dot as minutes, and the digits before those as degrees are parsed
    ''' separately. For example, "4807.038" with "N" gives 48 + (7 + 0.038) / 60 = 48.1173.
    ''' "01131.000" with "W" gives -(11 + 31 / 60) = -11.5167. An empty value or direction gives 0.
    ''' A value without a dot, or with fewer than two digits before it, makes Substring throw.
    ''' </summary>
    Public Function GPSToDecimalDegrees(ByVal DM As String, ByVal Dir As String) As Double
        Dim Degrees As Double
        Dim DegreesF As Double
        Dim Minutes As Double

        If DM = "" Or Dir = "" Then
            GPSToDecimalDegrees = 0
        Else

            DegreesF = Convert.ToDouble(DM.Substring(DM.IndexOf(".")))

            Minutes = Convert.ToDouble(DM.Substring(DM.IndexOf(".") - 2, 2))

            Degrees = Convert.ToDouble(DM.Substring(0, DM.IndexOf(".") - 2))


            If Dir = "S" Or Dir = "W" Then
                GPSToDecimalDegrees = -(Degrees + (Minutes + DegreesF) / 60.0)
            Else
                GPSToDecimalDegrees = Degrees + (Minutes + DegreesF) / 60.0
            End If
        End If

    End Function


    Private Sub btnOpenMapInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMapInfo.Click
        Dim openfile2 As OpenFileDialog

        openfile2 = New OpenFileDialog

        openfile2.Filter = "Map reg. Files (*.txt)|*.txt"
        ' Map files are looked for in a different folder from the waypoint files.
        If IO.Directory.Exists("\DiskOnChip\WP") = True Then
            openfile2.InitialDirectory = "\DiskOnChip\WP"
        End If

        openfile2.ShowDialog()
        Save_MapInfo_File_Name = ""

        Dim Fileopen2 As String = openfile2.FileName

        If Fileopen2 = "" Then
            Return
        End If

        Save_MapInfo_File_Name = Fileopen2

        '******************************   load file
        Me.Load_MapInfo()

    End Sub
    ''' <summary>
    ''' Reads the registry file named in Save_MapInfo_File_Name. After the header and two skipped
    ''' lines, it expects "label:value" lines for SizeX, SizeY, a coordinate type line, the top-left
    ''' easting and northing, and ResX and ResY. With "COORD LATLON" it also expects a second
    ''' point's longitude and latitude. It fills cMapInfo so that Display_Map can turn UTM positions
    ''' into pixels of PictureBoxMap.
    ''' </summary>
    Private Sub Load_MapInfo()

        If Save_MapInfo_File_Name = "" Then
            Exit Sub
        End If

        Dim myStreamReader As New System.IO.StreamReader(Save_MapInfo_File_Name)

        Dim myInput As String = myStreamReader.ReadLine
        If myInput <> "Fentetix Map Registry" Then
            myStreamReader.Close()
            MessageBox.Show("This is not Map Registry File")
            Exit Sub
        End If

        Dim Stemp() As String
        Try
            myInput = myStreamReader.ReadLine
            myInput = myStreamReader.ReadLine
            myInput = myStreamReader.ReadLine


            Stemp = Split(myInput, ":")
            cMapInfo.SizeX = Convert.ToInt32(Stemp(1))
            myInput = myStreamReader.ReadLine

            Stemp = Split(myInput, ":")
            cMapInfo.SizeY = Convert.ToInt32(Stemp(1))
            myInput = myStreamReader.ReadLine

            Dim typ As String = myInput
            myInput = myStreamReader.ReadLine
            Stemp = Split(myInput, ":")
            cMapInfo.TLEasting = Convert.ToDouble(Stemp(1))

            myInput = myStreamReader.ReadLine
            Stemp = Split(myInput, ":")
            cMapInfo.TLNorthing = Convert.ToDouble(Stemp(1))
            ' For "COORD LATLON" the two corner lines hold longitude and latitude. They are
            ' converted with SelreliaLatLonToUTM so that TLEasting and TLNorthing are always in
            ' UTM metres.
            If typ = "COORD LATLON" Then
                GpsDataReceived.Datum = 24
                SelreliaSetSetupInfo(GpsDataReceived)
                GpsDataReceived.Lat = cMapInfo.TLNorthing
                GpsDataReceived.Lon = cMapInfo.TLEasting
                SelreliaLatLonToUTM(GpsDataReceived)
                cMapInfo.TLEasting = GpsDataReceived.easting
                cMapInfo.TLNorthing = GpsDataReceived.northing
            End If

            myInput = myStreamReader.ReadLine
            Stemp = Split(myInput, ":")
            cMapInfo.ResX = Convert.ToDouble(Stemp(1))
            ' The file's resolution is per image pixel, and the image is stretched to fit the
            ' picture box. With ResX 2, SizeX 1600 and a width of 400, the result is 2 * (1600 /
            ' 400) = 8 units per screen pixel. VB's / operator gives a Double here even though the
            ' sizes are integers.
            cMapInfo.ResX = cMapInfo.ResX * (cMapInfo.SizeX / PictureBoxMap.Width)

            myInput = myStreamReader.ReadLine
            Stemp = Split(myInput, ":")
            cMapInfo.ResY = Convert.ToDouble(Stemp(1))
            cMapInfo.ResY = cMapInfo.ResY * (cMapInfo.SizeY / PictureBoxMap.Height)

            ' For lat/lon maps, the resolutions just read are replaced by values from a second
            ' point. Its UTM offset from the top-left corner is divided by the picture box size,
            ' so that point falls at the far corner of the box. The sign depends on which side of
            ' the corner it lies.
            If typ = "COORD LATLON" Then
                myInput = myStreamReader.ReadLine
                Stemp = Split(myInput, ":")
                GpsDataReceived.Lon = Convert.ToDouble(Stemp(1))

                myInput = myStreamReader.ReadLine
                Stemp = Split(myInput, ":")
                GpsDataReceived.Lat = Convert.ToDouble(Stemp(1))
                SelreliaLatLonToUTM(GpsDataReceived)
                cMapInfo.ResX = (cMapInfo.TLEasting - GpsDataReceived.easting) / PictureBoxMap.Width
                cMapInfo.ResY = (cMapInfo.TLNorthing - GpsDataReceived.northing) / PictureBoxMap.Height
            End If
        Catch
            ' Fields assigned before the failing line keep their new values; only the message
            ' tells the user that the load stopped.
            MessageBox.Show("This is not Map Registry File")
        End Try

        myStreamReader.Close()


        '********************************************************
    End Sub

    Private Sub btnOpenMapFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMapFile.Click
        ' MapFile is a form-level dialog; Display_Map reads its FileName, so the last selection
        ' stays in effect for later redraws.
        MapFile.Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF;*.bmp;*.jpg;*.gif"

        If IO.Directory.Exists("\DiskOnChip\WP") = True Then
            MapFile.InitialDirectory = "\DiskOnChip\WP"
        End If

        MapFile.ShowDialog()

        Dim fileMap As String = MapFile.FileName

        If fileMap = "" Then 'no file selected
            Return
        End If

        Display_Map(1)

    End Sub
    ''' <summary>
    ''' Redraws PictureBoxMap from scratch. The chosen image is stretched into a box-sized bitmap, a
    ''' border is drawn, and each waypoint is projected to pixels, drawn as a cyan dot and stored in
    ''' wpXY. The pixel offset is (corner - UTM) / resolution, minus mouse_position, divided by
    ''' scale, and then made positive. For example, with TLEasting 500000, easting 500800, ResX 8,
    ''' mouse_position.X 0 and scale 1, X = -100, which becomes 100. It returns 0 when no image file
    ''' is chosen and 1 after drawing.
    ''' </summary>
    Public Function Display_Map(ByVal scale As Double) As Integer
        Dim rec As Drawing.Rectangle

        If MapFile.FileName = "" Then ' no file selected exit with error code 0
            Return 0
        End If
        pbTurnRight.Hide()
        pbStraightUp.Hide()
        pbArrived.Hide()
        pbTurnLeft.Hide()
        pbReversed.Hide()

        rec = New Rectangle(0, 0, PictureBoxMap.Size.Width - 1, PictureBoxMap.Size.Height - 1)
        ' Images from a previous call are disposed before new ones are created, so repeated
        ' redraws do not keep old bitmaps alive.
        If MAPORG IsNot Nothing Then MAPORG.Dispose() : MAP.Dispose() : Mapgrf.Dispose()
        ' Read through a stream, so a name with mixed separators opens as other file calls do, into
        ' a copy, so the file is not held open.
        Using mapStream As IO.Stream = IO.File.OpenRead(MapFile.FileName), original As New Bitmap(mapStream)
            MAPORG = New Bitmap(original)
        End Using
        MAP = New Bitmap(PictureBoxMap.Size.Width, PictureBoxMap.Size.Height)
        Mapgrf = Graphics.FromImage(MAP)
        Dim rec3 As Drawing.Rectangle
        rec3 = New Rectangle(0, 0, MAPORG.Width, MAPORG.Height)
        ' The whole source image is drawn into a rectangle one pixel smaller than the box, which
        ' stretches the map to the control size.
        Mapgrf.DrawImage(MAPORG, rec, rec3, GraphicsUnit.Pixel)  'MAP IMAGE

        Mapgrf.DrawRectangle(myPen3, 0, 0, PictureBoxMap.Size.Width - 1, PictureBoxMap.Size.Height - 1)

        GpsDataReceived.Datum = 24
        GpsDataReceived.dX = 0
        GpsDataReceived.dY = 0
        GpsDataReceived.dZ = 0
        Dim xy As Integer
        xy = 0
        ' Waypoints are read in pairs, so the loop runs NumOfWp times with xy stepping by 2.
        Do Until xy = cMapInfo.NumOfWp * 2

            GpsDataReceived.Lat = wpoints(xy)
            GpsDataReceived.Lon = wpoints(xy + 1)
            SelreliaSetSetupInfo(GpsDataReceived)
            SelreliaLatLonToUTM(GpsDataReceived)
            Dim X As Double
            Dim Y As Double

            X = (cMapInfo.TLEasting - GpsDataReceived.easting) / cMapInfo.ResX
            X = X - mouse_position.X
            X = X / scale
            Y = (cMapInfo.TLNorthing - GpsDataReceived.northing) / cMapInfo.ResY
            Y = Y - mouse_position.Y
            Y = Y / scale
            If X < 0 Then X = X * -1
            If Y < 0 Then Y = Y * -1
            ' Assigning the Double to an Integer rounds to the nearest pixel.
            Dim XX As Integer = X
            Dim YY As Integer = Y

            wpXY(xy) = XX
            wpXY(xy + 1) = YY
            '*************************************
            Mapgrf.FillEllipse(Brushes.Cyan, XX - 5, YY - 5, 10, 10)
            Mapgrf.DrawEllipse(myPen3, XX - 6, YY - 6, 12, 12) 'border
            '********************************************
            xy = xy + 2
        Loop

        PictureBoxMap.Invalidate()

        Return 1

    End Function
    Private Sub PictureBoxMap_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxMap.Paint

        If MAP Is Nothing Then Return

        e.Graphics.DrawImage(MAP, 0, 0)

    End Sub

    Private Sub btnMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasure.Click
        MeasureGraphicOrNumericStartStop()
    End Sub
    ''' <summary>
    ''' Computes distance and bearing on a sphere for three sample points given in radians. It then
    ''' derives the cross-track and along-track distances of point 3 relative to the line from point
    ''' 1 to point 2. All results stay in local variables.
    ''' </summary>
    Private Sub btnNav2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNav2.Click
        'This is the distance calculator!
        'this code calculates the distance to two points.  It is a much simpler approach
        'than the one we were using, and it should be a little more accurate becuase it compensates somewhat for elevation.
        Dim Lat1 As Double = 0.7641245380032966 'in radians
        Dim Lat2 As Double = 0.7641594445882967

        Dim Lon1 As Double = -1.3876019697227553
        Dim Lon2 As Double = -1.3876019697227553

        Dim Lat3 As Double = 0.7641262833325467
        Dim Lon3 As Double = -1.3876019697227553

        Dim R As Double = 6371000 'this is in meters, convert to km
        Dim Dist1 As Double
        Dim Dist2 As Double

        Dim D As Double
        Dim D2 As Double

        Dim Angle As Double
        Dim Angle2 As Double

        Dim DLat As Double
        Dim DLon As Double

        'formual for distance
        'D= Acos(SinLat1 X SinLat2 + CosLat1 X CosLat2 X CosDeltaLon )
        'Where D will be in the same units as the R (example if R is in meters, D will be in meters).  
        'In our case if R is Meteres, then D will be meters
        D = System.Math.Acos(Math.Sin(Lat1) * Math.Sin(Lat2) + Math.Cos(Lat1) * Math.Cos(Lat2) * Math.Cos(Lon1 - Lon2))
        ' Lat2 is 0.0000349 rad north of Lat1 at the same longitude, so Dist1 comes out at about
        ' 0.0000349 * 6371000, roughly 222 m.
        Dist1 = D * R

        D2 = System.Math.Acos(Math.Sin(Lat1) * Math.Sin(Lat3) + Math.Cos(Lat1) * Math.Cos(Lat3) * Math.Cos(Lon1 - Lon3))
        ' Lat3 is about 0.0000017 rad from Lat1, giving Dist2 near 11 m.
        Dist2 = D2 * R

        ' For the sample points sin(Lon2 - Lon1) is 0, so the Else branch runs. The ratio comes
        ' out at about 1, is clamped to 1, and Angle becomes 6.283185 - 0, a northward bearing
        ' written as just under 2 pi.
        If Math.Sin(Lon2 - Lon1) < 0 Then
            DLat = (Math.Sin(Lat2)) - (Math.Sin(Lat1)) * (Math.Cos(D))
            DLon = (Math.Sin(D)) * (Math.Cos(Lat1))
            If DLon = 0 Then DLon = 1.0 'avoids devide by 0 error
            Angle = DLat / DLon
            Angle = System.Math.Acos(Angle)
        Else
            DLat = (Math.Sin(Lat2)) - (Math.Sin(Lat1)) * (Math.Cos(D))
            DLon = (Math.Sin(D)) * (Math.Cos(Lat1))
            If DLon = 0 Then DLon = 1.0 'avoids devide by 0 error
            Angle = DLat / DLon
            ' Rounding can push the ratio slightly above 1, where Acos would return NaN, so it is
            ' clamped first.
            If Angle > 1 Then Angle = 1
            Angle = 6.283185 - (System.Math.Acos(Angle))
        End If

        If Math.Sin(Lon3 - Lon1) < 0 Then
            DLat = (Math.Sin(Lat3)) - (Math.Sin(Lat1)) * (Math.Cos(D2))
            DLon = (Math.Sin(D2)) * (Math.Cos(Lat1))
            If DLon = 0 Then DLon = 1.0 'avoids devide by 0 error
            Angle2 = DLat / DLon
            If Angle2 > 1 Then Angle2 = 1
            Angle2 = System.Math.Acos(Angle2)
        Else
            DLat = (Math.Sin(Lat3)) - (Math.Sin(Lat1)) * (Math.Cos(D2))
            DLon = (Math.Sin(D2)) * (Math.Cos(Lat1))
            If DLon = 0 Then DLon = 1.0 'avoids devide by 0 error
            Angle2 = DLat / DLon
            If Angle2 > 1 Then Angle2 = 1
            Angle2 = 6.283185 - (System.Math.Acos(Angle2))
        End If

        'now that we have distance and bearing to our fixed point, we find the distance between our dead reckoning
        'and our fixed point.  We use the dead reckoning to fine tune our estimate on our location
        Dim X As Double = Math.Asin((Math.Sin(D2) * (Math.Sin(Angle - Angle2))))
        ' Because both bearings are equal for the sample points, Angle - Angle2 is 0 and the
        ' cross-track distance is 0.
        Dim DeltaCross_Track_Dist As Double = X * R 'cross track calculation
        'they use our cross track error to calculate if we have passed the fixed point.
        Dim DeltaAlong_Track_dRadianTrack_Error As Double = Math.Acos((Math.Cos(D2)) / (Math.Cos(X))) ' using angle from cos seems to give me (NaN)
        ' With X at 0, this reduces to Acos(Cos(D2)) * R, which is about the 11 m of Dist2.
        Dim DeltaAlong_Track_Dist As Double = DeltaAlong_Track_dRadianTrack_Error * R 'finds us a long track estimate AT is the error when multiplied by the radius


    End Sub

#End Region

    Private Sub btnTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeDate.Click
        Dim Calapp As New CallAppModule.CallApp
        ' Launches an external program through CallApp; no tab check applies here.
        Calapp.CallMyApp("\Windows\Control.exe")

    End Sub

    Private Sub btnTextReader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextReader.Click
        Dim Calapp As New CallAppModule.CallApp
        Dim FReadFile As New FormReadFile
        If Me.TabControl1.SelectedIndex <> 5 Then Return
        ' The built-in FormReadFile is shown only when CallMyApp returns False. The form is
        ' created before the tab check, even when the check then returns.
        If Calapp.CallMyApp("\Windows\pword.exe") = False Then
            FReadFile.Show()
        End If
    End Sub

    Private Sub btnGraphicRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphicRecall.Click
        Dim FGraphicRecall As New FormGraphicRecall
        ' Only acts from the tab at index 5.
        If Me.TabControl1.SelectedIndex <> 5 Then Return

        FGraphicRecall.Show()

    End Sub

    Private Sub ComboBoxGPSCOO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGPSCOO.SelectedIndexChanged
        ' The combo box position is stored as a number in GpsDataReceived.FileUTMOrLL, so the
        ' order of its items matters.
        GpsDataReceived.FileUTMOrLL = Me.ComboBoxGPSCOO.SelectedIndex
    End Sub

    Private Sub btnFileMeasureMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileMeasureMap.Click
        Dim savingFile As SaveFileDialog
        Dim SaveFile As String

        savingFile = New SaveFileDialog

        savingFile.Filter = "Bitmap Image|*.bmp"
        Me.Text = "FENTETIX SMART DEVICES"

        savingFile.ShowDialog()

        SaveFile = savingFile.FileName

        If SaveFile = "" Then Return

        ' The three buttons are hidden and the screen is repainted through DoEvents before
        ' PictureBoxMap is saved. They are shown again afterwards whether or not the save
        ' succeeded.
        Me.btnFileMeasureMap.Hide()
        Me.btnNavThreshold.Hide()
        Me.btnEnterNotes.Hide()
        Application.DoEvents()

        Cursor.Current = Cursors.WaitCursor
        Try
            ' A failed save is reported with the file name, and the handler then carries on to
            ' restore the cursor and the buttons.
            ImageEditor.BitmapFile.SaveToFile(PictureBoxMap, SaveFile, 16, PictureBoxMap.Size.Width, PictureBoxMap.Size.Height)
        Catch
            MessageBox.Show("Map NOT saved: " + SaveFile)
        End Try

        Cursor.Current = Cursors.Default
        Me.btnFileMeasureMap.Show()
        Me.btnNavThreshold.Show()
        Me.btnEnterNotes.Show()
    End Sub


    Private Sub btnNavThreshold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavThreshold.Click
        ' The threshold form opens only from the tab at index 2.
        If Me.TabControl1.SelectedIndex <> 2 Then Return
        Nform.Show()
    End Sub
End Class
