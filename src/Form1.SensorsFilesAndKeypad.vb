' Reads magnetometer and GPS data through the native Selrelia layer, sets up the serial ports,
' writes survey data files and saves the setup, and runs polling loops that send keypad and
' measurement signals to the UI thread. Each reading starts with SelreliaGetDataInfo filling the
' shared GpsDataReceived record; ReadAllSensors checks it and loads the h1..h4, Line and Station
' strings, and FileData turns them into one text row. Port handles must be stored in
' GpsDataReceived by OpenPortsToMeasure or btnInitMag_Click before measuring.
' btnOpenDataFile_Click sets hFileOpen and writes the header before FileData and FileString add
' rows. The background loops reach controls only through Invoke, and they stop when ApplicationON
' turns false.
Option Strict Off
Option Explicit On


Imports System.Threading
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Repaints only a thin strip that ends at F1xend: 2 pixels wide in mode index 2 and 10 pixels
    ''' otherwise. For example, F1xend = 150 in another mode repaints X 140 to 150. Once F1xend
    ''' passes the panel width the graph is cleared. In mode index 0 the timer stops itself after
    ''' one tick.
    ''' </summary>
    Private Sub TimerPaintGraph_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerPaintGraph.Tick
        Dim r As New Rectangle : r.Y = 0 : r.Height = PanelGraph.Size.Height - 1
        If ComboBoxMode.SelectedIndex = 2 Then r.X = F1xend - 2 : r.Width = 2 Else r.X = F1xend - 10 : r.Width = 10
        PanelGraph.Invalidate(r)
        If F1xend > PanelGraph.Size.Width Then ClearGraph()
        If ComboBoxMode.SelectedIndex = 0 Then TimerPaintGraph.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns False when the current record must not be used, because memory is low, the reading
    ''' is invalid or a sensor reads zero. Returns True once Line, Station and the h strings are
    ''' loaded.
    ''' </summary>
    Function ReadAllSensors() As Boolean

        ' Every check below reads this fresh copy of the native record.
        SelreliaGetDataInfo(GpsDataReceived)
        ' Free memory is only checked while a data file handle is open, meaning neither 0 nor -1.
        ' Below 30000 the reading is refused, so no more rows are written.
        If hFileOpen <> 0 And hFileOpen <> -1 Then
            If GpsDataReceived.FreeMemory < 30000 Then
                ReadAllSensors = False : Exit Function
            End If
        End If
        ' In nav-only mode the validity test and the timeout count are skipped, because only the
        ' position is needed.
        If Nform.CheckBoxNavONLY.CheckState = CheckState.Checked Then

        ElseIf GpsDataReceived.ValidReading = 0 Then
            ' Counts invalid readings. The test is for equality, so the stop and the message
            ' happen on the 20th count only, not on later ones.
            MagReadTimeOut = MagReadTimeOut + 1
            If MagReadTimeOut = 20 Then 'STOP MEASUREMENT
                ' btnMeasure_Click toggles measuring, so it runs on the UI thread through Invoke.
                ' Stop happens before the error box.
                btnMeasure.Invoke(New System.EventHandler(AddressOf Me.btnMeasure_Click))
                Application.DoEvents()
                MessageBox.Show("MAG (1,2) H/W Error", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
            ReadAllSensors = False : Exit Function
        End If
        ' The record's own line and station numbers are the defaults. The station box shows this
        ' value even when GPS coordinates replace it below.
        Station = Convert.ToString(GpsDataReceived.Station)
        Line = Convert.ToString(GpsDataReceived.Line)
        tboxStation.Text = Station
        ' With GPS in use, coordinates replace the numbers. Selection 1 puts easting in Line and
        ' northing in Station with 2 decimals, so 512345.678 becomes "512345.68". Selection 0 puts
        ' Lat in Line and Lon in Station with 6 decimals. Any other selection keeps the numbers.
        If CheckBoxUsingGPS.Checked And GPSComm.PortOpen And (GpsDataReceived.FileUTMOrLL = 1 Or (GpsDataReceived.FileUTMOrLL = 0)) Then 'ALWAYS UTM ,if file =3 something wrong

            If ComboBoxGPSCOO.SelectedIndex = 1 Then 'UTM COO
                Line = Format(GpsDataReceived.easting, "#.00")
                Station = Format(GpsDataReceived.northing, "#.00")
            ElseIf ComboBoxGPSCOO.SelectedIndex = 0 Then 'LL COO
                Line = Format(GpsDataReceived.Lat, "#.000000")
                Station = Format(GpsDataReceived.Lon, "#.000000")
            End If
        End If
        ' Nav-only returns here with only the position updated. h1 to h4 keep their earlier
        ' values.
        If Nform.CheckBoxNavONLY.CheckState = CheckState.Checked Then

            ReadAllSensors = True : Exit Function
        End If
        ' Kept as strings because FileData pads them straight into columns.
        h1 = GpsDataReceived.H1.ToString
        h2 = GpsDataReceived.H2.ToString

        Dim Mssg As String

        ' The three-sensor mode reads H4 as well. A zero H3 counts as a sensor fault. H4 is only
        ' checked when the record reports more than 3 sensors.
        If RadioButton4.Checked Or RadioButton3.Checked Then
            h3 = GpsDataReceived.H3.ToString
            h4 = GpsDataReceived.H4.ToString

            If GpsDataReceived.H3 = 0 Then
                Mssg = "Sensor #3 problem"
                ' Jumps into the shared error block below, so both sensor faults stop measuring in
                ' the same way.
                GoTo RR
            End If
            If GpsDataReceived.NumOfSensors > 3 And GpsDataReceived.H4 = 0 Then
                Mssg = "Sensor #4 problem"
RR:
                ' Measuring is stopped before the modal message box, so no further readings build
                ' up behind it.
                MeasureGraphicOrNumericStartStop()
                MessageBox.Show(Mssg)
                ReadAllSensors = False
                Exit Function
            End If
        End If
        ReadAllSensors = True
    End Function


    ''' <summary>
    ''' Opens the magnetometer link as COM2 at 19200 baud, 8N1. Opens GPS as COM11 only when GPS is
    ''' selected. Each open handle is stored in GpsDataReceived for the native reader. Returns False
    ''' on the first failure, with the error code left in err.
    ''' </summary>
    Function OpenPortsToMeasure(ByVal PORT As Integer) As Boolean
        With NewComm1
            ' The port is closed first so the new port number and settings apply when it is
            ' reopened.
            If .PortOpen = True Then .PortOpen = False
            Try
                .CommPort = 2
            Catch
                err = GetLastError()
                MessageBox.Show("Sync error Mag(1,2)")
                OpenPortsToMeasure = False : Exit Function
            End Try
            .InputLen = 50    'set the size of the input buffer
            .OutputLen = 50
            .Timeout = 1
            .DataBits = 8
            .BaudRate = 19200
            .Parity = "N"
            .StopBits = 1
            If .PortOpen = False Then .PortOpen = True
            ' The native layer reads the magnetometer through this handle, so measuring needs it
            ' set.
            GpsDataReceived.hCom1H1H2 = .mintHandle
        End With
        If CheckBoxUsingGPS.Checked Then
            ' TimerGPS is stopped before the GPS port is reopened, and this function does not
            ' start it again.
            TimerGPS.Enabled = False
            With GPSComm
                If .PortOpen = True Then .PortOpen = False
                Try
                    ' Both branches use COM11 and differ only in baud. Non-numeric text in the
                    ' baud box makes Convert.ToInt32 throw, which this Catch reports as a GPS comm
                    ' error.
                    If CheckBoxExtGPS.CheckState = CheckState.Checked Then
                        .CommPort = 11
                        .BaudRate = Convert.ToInt32(ComboBoxExtBaud.Text)
                    Else
                        .CommPort = 11   'GPS COM 11
                        .BaudRate = 57600 'GPS
                    End If
                Catch

                    err = GetLastError()
                    MessageBox.Show("GPS Comm Error:")
                    OpenPortsToMeasure = False : Exit Function
                End Try
                ' The GPS input buffer is 1000 characters, against 50 for the magnetometer port.
                .InputLen = 1000
                .OutputLen = 50
                .Timeout = 1
                .DataBits = 8
                .Parity = "N"
                .StopBits = 1
                If .PortOpen = False Then .PortOpen = True
                ' A handle of -1 is reported, and measuring does not start.
                If .mintHandle = -1 Then
                    MessageBox.Show("GPS Comm Error:")
                    OpenPortsToMeasure = False : Exit Function
                Else
                    GpsDataReceived.hGPSComm = .mintHandle
                End If
            End With
        End If
        OpenPortsToMeasure = True
    End Function

    ''' <summary>
    ''' Works only on tab 0, after a Yes answer; No is the default button. Reopens COM2 at 300 baud
    ''' and sends "Reset" through OutputReset. The port stays open at 300 baud, so btnInitMag_Click
    ''' or OpenPortsToMeasure must reopen it at 19200 before measuring.
    ''' </summary>
    Sub SensorPowerControl(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TabControl1.SelectedIndex = 0 Then
            Dim response As DialogResult
            response = MessageBox.Show("RESET?", "MAG CONTROL RESET", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If response = DialogResult.No Then Exit Sub ' User chose No.
            With NewComm1

                If .PortOpen = True Then .PortOpen = False
                Try
                    .CommPort = 2 'OPEN PORT # 2 for MAG(1,2)
                Catch
                    err = GetLastError()
                    MessageBox.Show("COM PORT ERROR")
                    Exit Sub
                End Try
                .InputLen = 50    'set the size of the input buffer
                .OutputLen = 50
                .Timeout = 1
                .DataBits = 8
                ' The reset uses 300 baud, unlike the 19200 used to measure and sync.
                .BaudRate = 300
                .Parity = "N"
                .StopBits = 1
                If .PortOpen = False Then .PortOpen = True
                .OutputReset("Reset")

            End With
        End If

    End Sub

    ''' <summary>
    ''' Works only on tab 1. Sends a setup command to MAG(1,2), waits 2 s, sends "?", waits 1 s, and
    ''' reads 17 characters back. Stores the port handle only when that reply matches the command.
    ''' </summary>
    Private Sub btnInitMag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitMag.Click
        If TabControl1.SelectedIndex <> 1 Then Exit Sub
        Dim p As String
        Me.Text = "SYNCRONIZING MAG(1,2)...."
        Dim i As Integer

        ' Command layout: "@F", the first 2 characters of the field, "B" and the bandwidth index,
        ' "P" and the pitch zero-padded to 5, "V011", then CR. For example, field "48000", index 2
        ' and pitch "90" give "@F48B2P00090V011" plus CR, 17 characters in all. That length only
        ' holds for a one-digit index and a pitch of at most 5 characters.
        p = "@F" + Mid(tboxField.Text, 1, 2) + "B" + Convert.ToString(ComboBoxBW.SelectedIndex) + "P" + txtPitch.Text.PadLeft(5, "0"c) + "V011" + Chr(13)
        Dim strOutPut, ReturnString As String
        With NewComm1
            If .PortOpen = True Then .PortOpen = False
            Try
                .CommPort = 2 'OPEN PORT # 2 for MAG(1,2)
            Catch
                err = GetLastError()
                MessageBox.Show("Sync error Mag(1,2)")
                Exit Sub
            End Try
            .InputLen = 50    'set the size of the input buffer
            .OutputLen = 50
            .Timeout = 1
            .DataBits = 8
            .BaudRate = 19200
            .Parity = "N"
            .StopBits = 1

            If .PortOpen = False Then .PortOpen = True

' Retry target: the same command is sent again on the same open port.
Byt:        strOutPut = p   'CMD for MAG(1,2)
            .Output(strOutPut)
            ' Busy-waits 2000 ms using the GetTickCount difference. DoEvents keeps the form
            ' responsive during the wait.
            et = GetTickCount() : i = 0
            While i < 2000
                Me.Text = "SYNCRONIZING MAG(1,2)...."
                i = GetTickCount() - et : Application.DoEvents()
            End While
            ' This read is discarded, because ReturnString is overwritten after the "?" query.
            ReturnString = .Input(0)
            .Output("?") 'CMD for MAG(1,2)
            et = GetTickCount() : i = 0
            While i < 1000
                i = GetTickCount() - et : Application.DoEvents()
            End While
            ' The sensor's answer, with its CR, must equal the command sent. Any change to the
            ' command format also changes the expected echo.
            ReturnString = .Input(17)
            ' Retry goes back to Byt. Cancel leaves the port open but does not store its handle.
            If strOutPut <> ReturnString Then
                Dim response As DialogResult
                response = MessageBox.Show("MAG (1,2) H/W Error", "ERROR", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If response = Windows.Forms.DialogResult.Retry Then
                    GoTo Byt
                Else
                    Me.Text = "Done .....F1:TAB   F2:InitMag   F3:OpenFile   F4:Backup   F5:SaveSF   F6:MEASURE(->ON)" : btnInitMag.Focus() : Exit Sub
                End If
            End If

            btnInitMag.Focus()
            ' The handle is stored only after a matching echo.
            GpsDataReceived.hCom1H1H2 = .mintHandle
            Me.Text = "Done .....F1:TAB   F2:InitMag   F3:OpenFile   F4:Backup   F5:SaveSF   F6:MEASURE(->ON)"
        End With
    End Sub

    ''' <summary>
    ''' An empty selection is rejected before the division.
    ''' </summary>
    Private Sub ComboBoxReadTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxReadTime.SelectedIndexChanged
        If ComboBoxReadTime.Text = "" Then MessageBox.Show("Wrong Entry") : Exit Sub

        ' Turns readings per second into milliseconds per reading. For example, "5" gives 1000 / 5
        ' = 200. Text that is not a number, or "0", throws here.
        ReadTime = 1000 / Convert.ToDecimal(ComboBoxReadTime.Text) 'THIS IS THE RATE FOR READING SENSORS
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Prepare data to be able to record it in a text file.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Function FileData()
        ' Coordinates come from the labels on screen, not from the Line and Station variables.
        ' Label text that is not a number throws here.
        Dim X As Double = Convert.ToDecimal(lblLineXLat.Text) 'Line
        Dim y As Double = Convert.ToDecimal(lblStationYLon.Text) 'STATION
        Dim p1 As String, i As Integer
        ' The milliseconds of td2 are divided by 100 to give a tenths digit. For example, 347 ms
        ' gives "3", so the time prints as "14:5:9.3", with hours, minutes and seconds not padded.
        i = td2.Millisecond
        '''''''''''''''' LINE '''''''''''''''''''''''
        p1 = Format(X, "###0.000")
        ' Each coordinate gets 3 decimals and is right-aligned in 11 characters. For example,
        ' 512345.678 becomes " 512345.678".
        data = p1.PadLeft(11, " "c)
        '''''''''''''' STATION '''''''''''''''''''''''''''
        data = data + " "
        p1 = Format(y, "###0.000")
        data = data + p1.PadLeft(11, " "c)
        data = data + " "
        p1 = Convert.ToString((i \ 100))
        ' Noise is printed with 2 decimals, right-aligned in 7 characters. Each sensor value is
        ' right-aligned in 8 characters.
        Dim p5 As String = Format(Noise, "###0.00") : p5 = p5.PadLeft(7, " "c)
        '''''''''''''''' H1 '''''''''''''''''''''''''
        If RadioButton1.Checked Then
            data = data + h1.PadLeft(8, " "c) + " " + p5 + " " + Convert.ToString(td2.Hour) + ":" + Convert.ToString(td2.Minute) + ":" + Convert.ToString(td2.Second) + "." + p1 + vbCrLf
        ElseIf RadioButton2.Checked Then 'THERE ARE MORE THAN ONE
            data = data + h1.PadLeft(8, " "c) + " " + h2.PadLeft(8, " "c) + " " + p5 + " " + Convert.ToString(td2.Hour) + ":" + Convert.ToString(td2.Minute) + ":" + Convert.ToString(td2.Second) + "." + p1 + vbCrLf
        ElseIf RadioButton3.Checked Then
            data = data + h1.PadLeft(8, " "c) + "  " + h2.PadLeft(8, " "c) + "  " + h3.PadLeft(8, " "c) + "  " + p5 + "  " + Convert.ToString(td2.Hour) + ":" + Convert.ToString(td2.Minute) + ":" + Convert.ToString(td2.Second) + "." + p1 + vbCrLf
        Else
            data = data + h1.PadLeft(8, " "c) + "  " + h2.PadLeft(8, " "c) + "  " + h3.PadLeft(8, " "c) + "  " + h4.PadLeft(8, " "c) + "  " + p5 + "  " + Convert.ToString(td2.Hour) + ":" + Convert.ToString(td2.Minute) + ":" + Convert.ToString(td2.Second) + "." + p1 + vbCrLf
        End If
        ' The row goes through objEncoder and the native writer. There is no file handle check
        ' here, so the caller decides when rows are written.
        txbuff = objEncoder.GetBytes(data)
        SelreliaWriteFile(txbuff, txbuff.Length)

    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Open a file to where data and informations will be recorded.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub btnOpenDataFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDataFile.Click
        ' Works only on tab 1. Refuses when the native memory figure is under 30000, the same
        ' limit ReadAllSensors uses.
        Dim dlg As New SaveFileDialog()
        If TabControl1.SelectedIndex <> 1 Then Exit Sub
        Dim Value As Integer
        Value = SelreliaMemoryFull
        If Value < 30000 Then
            MessageBox.Show("If Auto Data Backup not enabled, Please BACKUP all the data files from \TempMag Data  folder, THEN  point to INFO TAB to erase the memory)", "DRAM MEMORY FULL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : Exit Sub
        End If
        dlg.Filter = "Data Text Files (*.txt)|*.txt"
        GetLocalTime(td)
        dlg.InitialDirectory = "\TempMag Data"
        ' Default name is "T" + hour + minute + "D" + year + month + day, none of them
        ' zero-padded. For example, 9:05 starts the name with "T95".
        dlg.FileName = "T" + Convert.ToString(td.wHour) + Convert.ToString(td.wMinute) + "D" + Convert.ToString(td.wYear) + Convert.ToString(td.wMonth) + Convert.ToString(td.wDay)
        ' Cancel, or an empty name, opens nothing.
        If dlg.ShowDialog() = DialogResult.Cancel Then Exit Sub
        If dlg.FileName = vbNullString Then Exit Sub

        Dim strarray() As String
        ' No dot means ".txt" is added. A second part of exactly "txt" keeps the name as it is.
        ' Anything else gets ".txt" added, so "a.dat" becomes "a.dat.txt" and "a.TXT" becomes
        ' "a.TXT.txt".
        strarray = Split(dlg.FileName, ".")
        If strarray.Length = 1 Then
            DataStoragePath = dlg.FileName + ".txt"
        ElseIf strarray(1) = "txt" Then
            DataStoragePath = dlg.FileName
        Else
            DataStoragePath = dlg.FileName + ".txt"
        End If

        ' An existing file is neither opened nor given a header here, and hFileOpen keeps its
        ' earlier value.
        If File.Exists(DataStoragePath) = True Then
            GoTo NoWriteHeader
        End If
        ' A result of -1 means the open failed and no header is written. Otherwise check = False
        ' writes the full header and records the settings.
        hFileOpen = SelreliaOpenFile(DataStoragePath)
        If hFileOpen <> -1 Then
            FileHeader(False)
        End If
NoWriteHeader:
    End Sub


    ''' <summary>
    ''' With check = False, writes the full header and records the settings in LHI. With check =
    ''' True, writes only a marker line when every recorded setting and the date still match;
    ''' otherwise it jumps to Head and writes the full header. Returns True on every path.
    ''' </summary>
    Function FileHeader(ByVal check As Boolean) As Boolean
        GetLocalTime(td)

        If check = False Then
Head:
            FileString("//============================= FENTETIX SMART DEVICES =======================")
            FileString("/!ENVI CS  Ver. 1.0")
            FileString("/!Date------: " + Convert.ToString(td.wYear) + "/" + Convert.ToString(td.wMonth) + "/" + Convert.ToString(td.wDay))
            FileString("/!File Name-: " + DataStoragePath)
            FileString("/!Survay----: " + txtSurvayName.Text)
            FileString("/!Operator--: " + txtOperatorName.Text)

            FileString("/!Mode------: " + ComboBoxMode.Text)
            FileString("/!Rate------: " + ComboBoxReadTime.Text)
            FileString("/!Cycle Time: " + tboxCycleTime.Text)
            FileString("/!Base Field: " + tboxBaseField.Text)
            FileString("/!Band Width: " + ComboBoxBW.Text)
            FileString("/!GPS Offset: " + txtGPSOffset.Text)
            FileString("/!Grid Lat--: " + txtLatitude.Text)
            FileString("/!Grid Long-: " + txtLongitude.Text)
            FileString("/!Grid Alt-- : " + txtAltitude.Text)
            ' In mode index 2, GPS log selection 2 writes the H1-only format. Otherwise the GPS
            ' checkbox adds Altitude and HDOP.
            If ComboBoxMode.SelectedIndex = 2 Then
                If ComboBoxGPSCOO.SelectedIndex = 2 Then
                    FileString("/!Data Format: H1,Noise,Time")
                ElseIf CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                    FileString("/!Data Format: X/Line/Lat,Y/Station/Long,Altitude,HDOP,H1,Noise,Time")
                Else
                    FileString("/!Data Format: X/Line/Lat,Y/Station/Long,H1,Noise,Time")
                End If
            Else
                If RadioButton1.Checked Then
                    If CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                        FileString("/!Data Format: X/Line/Lat,Y/Station/Long,Altitude,HDOP,H1,Noise,Time")
                    Else
                        FileString("/!Data Format: X/Line/Lat,Y/Station/Long,H1,Noise,Time")
                    End If
                ElseIf RadioButton2.Checked Then
                    If CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                        FileString("/!Data Format: X/Line/Lat,Y/Station/Long,Altitude,HDOP,H1,H2,Noise,Time")
                    Else
                        FileString("/!Data Format: X/Line/Lat,Y/Station/Long,H1,H2/Grad,Noise,Time")
                    End If
                Else
                    FileString("/!Data Format: X/Line/Lat,Y/Station/Long,H1,H2/Grad,H3,H4/Grad,Noise,Time")
                End If
            End If
            FileString("//============================================================================")
            ' This snapshot is what a later call with check = True compares against.
            With LHI
                .Survay = txtSurvayName.Text
                .Operator = txtOperatorName.Text
                .BandWith = ComboBoxBW.Text
                .BaseField = tboxBaseField.Text
                .Rate = ComboBoxReadTime.Text
                .MagMode = ComboBoxMode.Text
                .CycleTime = tboxCycleTime.Text
                .Year = td.wYear
                .Month = td.wMonth
                .Day = td.wDay
                .GPSOffset = txtGPSOffset.Text
                .GridLat = txtLatitude.Text
                .GridLong = txtLongitude.Text
                .GridAlt = txtAltitude.Text
                .NSensor = RadioButton1.Checked
            End With
            FileHeader = True
            Exit Function
        End If

        ' Any change of these settings, or a new calendar day, forces a full header.
        If LHI.Survay = txtSurvayName.Text And LHI.Operator = txtOperatorName.Text And LHI.BandWith = ComboBoxBW.Text And LHI.BaseField = tboxBaseField.Text And LHI.Rate = ComboBoxReadTime.Text And LHI.CycleTime = tboxCycleTime.Text And LHI.MagMode = ComboBoxMode.Text And LHI.Year = td.wYear And LHI.Month = td.wMonth And LHI.Day = td.wDay And LHI.GPSOffset = txtGPSOffset.Text And LHI.GridLat = txtLatitude.Text And LHI.GridLong = txtLongitude.Text And LHI.GridAlt = txtAltitude.Text And LHI.NSensor = RadioButton1.Checked Then
            ' Nothing has changed since the last header, so only a restart marker is written to
            ' the same file.
            FileString("// MARKER: New Start")
            FileHeader = True
            Exit Function
        End If
        GoTo Head
    End Function

    'THIS FUNCTION WILL WRITE ON THE FILE ANY STRING PROVIDED

    Function FileString(ByVal value As String)
        ' Adds CRLF and writes through the same encoder, buffer and native writer as FileData.
        value = value + vbCrLf
        txbuff = objEncoder.GetBytes(value)
        SelreliaWriteFile(txbuff, txbuff.Length)

    End Function

    ''' <summary>
    ''' Works only on tab 1. Overwrites the ini file at the fixed path with one "label: value" line
    ''' per setting. Combo boxes are saved as their selected index, and text boxes and checkboxes as
    ''' text.
    ''' </summary>
    Private Sub btnSaveNewSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNewSetup.Click
        Dim sw As StreamWriter
        If TabControl1.SelectedIndex <> 1 Then Exit Sub
        ' Create an instance of StreamWriter to write text to a file.
        sw = New StreamWriter("\DiskOnChip\Cmag\Cmag.ini")
        ' Add some text to the file.
        sw.WriteLine("Survay name:  {0}", txtSurvayName.Text)
        sw.WriteLine("Operator name:{0}", txtOperatorName.Text)
        sw.WriteLine("Latitude:     {0}", txtLatitude.Text)
        sw.WriteLine("Longitude:    {0}", txtLongitude.Text)
        sw.WriteLine("Altitude:     {0}", txtAltitude.Text)
        sw.WriteLine("Line:         {0}", tboxLine.Text) 'Save Line number
        sw.WriteLine("Station:      {0}", tboxStation.Text) 'Save Station Number
        sw.WriteLine("Stat. inc:    {0}", tboxStationInc.Text) 'station increment
        sw.WriteLine("Line inc:     {0}", tboxLineInc.Text)
        sw.WriteLine("Line Dir:     {0}", ComboBoxLineDir.SelectedIndex.ToString)
        sw.WriteLine("Station Dir:  {0}", ComboBoxStationDir.SelectedIndex.ToString)
        sw.WriteLine("AutoStatinc:  {0}", CheckBoxAutoStationInc.Checked)
        sw.WriteLine("Mode:         {0}", ComboBoxMode.SelectedIndex.ToString)
        sw.WriteLine("Rate:         {0}", ComboBoxReadTime.SelectedIndex.ToString)
        sw.WriteLine("Cycle time:   {0}", tboxCycleTime.Text)
        sw.WriteLine("Field:        {0}", tboxField.Text)
        sw.WriteLine("Base Field:   {0}", tboxBaseField.Text)
        sw.WriteLine("BW:           {0}", ComboBoxBW.SelectedIndex.ToString)
        sw.WriteLine("DivBy:        {0}", TextBoxHipChain.Text)
        sw.WriteLine("HC:           {0}", CheckBoxHC.Checked.ToString)
        sw.WriteLine("Pitch:        {0}", txtPitch.Text)
        sw.WriteLine("Sensor Sep:   {0}", ComboBoxSensorSep.SelectedIndex.ToString)
        sw.WriteLine("Sensor 1:     {0}", RadioButton1.Checked.ToString)
        sw.WriteLine("Sensor 2:     {0}", RadioButton2.Checked.ToString)
        sw.WriteLine("Sensor 3:     {0}", RadioButton3.Checked.ToString)
        sw.WriteLine("Sensor 4:     {0}", RadioButton4.Checked.ToString)
        sw.WriteLine("Map nav:      {0}", CheckBoxMapNav.Checked.ToString)
        sw.WriteLine("GPS:          {0}", CheckBoxUsingGPS.Checked.ToString)
        sw.WriteLine("GPS Offset:   {0}", txtGPSOffset.Text)
        sw.WriteLine("Graph Data:   {0}", ComboBoxGraphData.SelectedIndex.ToString)
        sw.WriteLine("Graph Scl:    {0}", ComboBoxScaleGraphic.SelectedIndex.ToString)
        sw.WriteLine("WP File:      {0}", Save_WP_File_Name)
        sw.WriteLine("MapInfo:      {0}", Save_MapInfo_File_Name)
        sw.WriteLine("MapFile:      {0}", MapFile.FileName)
        sw.WriteLine("GPS Log:      {0}", ComboBoxGPSCOO.SelectedIndex.ToString)
        sw.WriteLine("dX:           {0}", txtboxdX.Text)
        sw.WriteLine("dY:           {0}", txtboxdY.Text)
        sw.WriteLine("dZ:           {0}", txtboxdZ.Text)
        sw.WriteLine("Ext Sel:      {0}", CheckBoxExtGPS.Checked.ToString)
        ' Saving with no baud selected also sets the on-screen selection to index 0.
        If ComboBoxExtBaud.SelectedIndex < 0 Then ComboBoxExtBaud.SelectedIndex = 0
        sw.WriteLine("Ext Baud:     {0}", ComboBoxExtBaud.SelectedIndex.ToString)
        sw.WriteLine("Nav thre.:    {0}", Nform.txtNavThreshold.Text)
        sw.WriteLine("Nav Col:      {0}", Nform.ComboBoxColor.SelectedIndex.ToString)
        sw.WriteLine("H1 trace:     {0}", Nform.CheckBoxTrace.Checked.ToString)
        sw.WriteLine("Off Course:   {0}", Nform.CheckBoxOffCourse.Checked.ToString)
        sw.WriteLine("Ellipsoid:    {0}", ComboBoxEllipsoid.SelectedIndex.ToString)
        sw.WriteLine("AutoDataBK:   {0}", CBAutoDataBackup.Checked.ToString)
        sw.Close() ' Close StreamWriter so that file can be opened for reading
    End Sub

    ''' <summary>
    ''' Runs until ApplicationON is false. Each time it sees rtnObject equal to 1 it switches tabs
    ''' on the UI thread through Invoke.
    ''' </summary>
    Public Sub ReadAdvantechKey(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' rtnObject is written by the SelreliaReadKeypad loop; this loop only reads it.
        While ApplicationON
            If rtnObject = 1 Then
                TabControl1.Invoke(New System.EventHandler(AddressOf Me.UpdateTabControl1))
                Application.DoEvents()
            End If
        End While
    End Sub
    ''' <summary>
    ''' Runs until ApplicationON is false. When the native record shows the measure thread alive and
    ''' DivBy = 1, it runs TimerMeasur_Tick on the UI thread. It then clears DivBy and writes the
    ''' record back, so the same signal is not handled twice.
    ''' </summary>
    Public Sub UI_Measure()
        While ApplicationON
            rtnObject_UI_Measure = WaitForSingleObject(hEvent_UI_Measure, 0)
            SelreliaGetDataInfo(GpsDataReceived)
            If GpsDataReceived.MeasureThreadAlive = 1 And GpsDataReceived.DivBy = 1 Then
                Me.Invoke(New System.EventHandler(AddressOf Me.TimerMeasur_Tick))
                GpsDataReceived.DivBy = 0
                SelreliaSetSetupInfo(GpsDataReceived)
            End If
        End While
    End Sub

    Sub SelreliaReadKeypad()

        With Me
            ' Creates the named event that carries keypad codes. GetEventData then reads the code
            ' attached to each signal.
            hEvent = CreateEvent(1, False, False, "Hotkey2Event")
        End With
        While ApplicationON
            ' A zero timeout makes this a poll. The result is shared through rtnObject with
            ' ReadAdvantechKey.
            rtnObject = WaitForSingleObject(hEvent, 0)
            If rtnObject = 0 Then ' WAIT_OBJECT_0: the event was signaled
                Dim KEY_9810_UintActCode As Integer
                KEY_9810_UintActCode = GetEventData(hEvent)
                ' Code 1006 toggles measuring even while a measurement runs. While the measure
                ' thread is alive, every other code is ignored.
                If KEY_9810_UintActCode = 1006 Then
                    btnMeasure.Invoke(New System.EventHandler(AddressOf Me.btnMeasure_Click))
                ElseIf GpsDataReceived.MeasureThreadAlive = 1 Then

                ElseIf KEY_9810_UintActCode = 1001 Then
                    TabControl1.Invoke(New System.EventHandler(AddressOf Me.UpdateTabControl1))

                ElseIf KEY_9810_UintActCode = 1002 Then
                    ' One code calls several handlers in turn. The handlers in this file return
                    ' early unless their own tab is selected, so only the one for the current tab
                    ' acts.
                    btnInitMag.Invoke(New System.EventHandler(AddressOf Me.btnInitMag_Click))
                    btnStartGPS.Invoke(New System.EventHandler(AddressOf Me.btnStartGPS_Click))
                    btnEnterNotes.Invoke(New System.EventHandler(AddressOf Me.btnEnterNotes_Click))
                    btnGraphicRecall.Invoke(New System.EventHandler(AddressOf Me.btnGraphicRecall_Click))
                    Me.Invoke(New System.EventHandler(AddressOf Me.SensorPowerControl))
                ElseIf KEY_9810_UintActCode = 1003 Then
                    btnPPS.Invoke(New System.EventHandler(AddressOf Me.btnPPS_Click))
                    btnOpenDataFile.Invoke(New System.EventHandler(AddressOf Me.btnOpenDataFile_Click))
                    btnNavThreshold.Invoke(New System.EventHandler(AddressOf Me.btnNavThreshold_Click))
                    btnTextReader.Invoke(New System.EventHandler(AddressOf Me.btnTextReader_Click))
                ElseIf KEY_9810_UintActCode = 1004 Then
                    Me.Invoke(New System.EventHandler(AddressOf Me.BackupDataToFlash))
                ElseIf KEY_9810_UintActCode = 1005 Then
                    btnSaveNewSetup.Invoke(New System.EventHandler(AddressOf Me.btnSaveNewSetup_Click))
                    BtnWpMode.Invoke(New System.EventHandler(AddressOf Me.BtnWpMode_Click))
                    btnGridSet.Invoke(New System.EventHandler(AddressOf Me.btnGridSet_Click))
                ElseIf KEY_9810_UintActCode = 1009 Then
                    Me.Invoke(New System.EventHandler(AddressOf Me.SETCOURSELINE))
                ElseIf KEY_9810_UintActCode = 1008 Then
                    Me.Invoke(New System.EventHandler(AddressOf Me.WPUP))
                ElseIf KEY_9810_UintActCode = 1007 Then
                    Me.Invoke(New System.EventHandler(AddressOf Me.WPDOWN))
                End If
            Else

            End If
            ' Keypad signals are polled every 500 ms, so a code can wait up to half a second
            ' before it is handled.
            System.Threading.Thread.Sleep(500)
        End While
    End Sub

End Class
