' Runs measurements from the form. MeasureGraphicOrNumericStartStop turns a run on or off: it
' copies settings from the controls into the shared GpsDataReceived record, passes that record to
' the Selrelia routines, and arms TimerMeasur. When ComboBoxMode is at index 0, starting arms the
' timer once, and a single tick does one stop-and-go read and then stops. In the other modes a
' measuring thread is started; each tick checks whether data is ready, shows it as text or as a
' scrolling trace through MeasurGraphic, then resumes the thread and re-arms the timer. The trace
' keeps its pen positions in form fields that ClearGraph and the Init functions reset, and
' GetFraction maps each reading onto the panel height.
Imports Microsoft.WindowsCE.Forms


Imports System.Drawing.Bitmap
Imports System.Drawing.Printing
Imports System.Drawing

Imports System


Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ' ######################################################



#Region " COMMAND HANDLING "

    ''' <summary>
    ''' Works as a toggle. Mode 0 only arms the timer for one read. In other modes, fresh thread
    ''' state from SelreliaGetDataInfo decides the path: BackFromSleep set leads to the stop path, a
    ''' thread not marked alive leads to the start path, and an alive thread falls through into the
    ''' stop path. It returns False only when GPS is required but not running, or when free space is
    ''' below the limit.
    ''' </summary>
    Public Function MeasureGraphicOrNumericStartStop() As Boolean
        '############################Starting measure#######################################

        GpsDataReceived.DivBy = CInt(TextBoxHipChain.Text)
        ' Free memory is 60,000,000 minus the current directory size, so a directory of 59,990,000
        ' leaves 10,000. CInt throws if the hip chain box does not hold a number, before any run
        ' state is changed.
        GpsDataReceived.FreeMemory = CInt(60000000 - DirSize())

        If GpsDataReceived.MeasureThreadAlive = 0 Then
            If Nform.CheckBoxNavONLY.CheckState = CheckState.Checked Then
            End If
        End If


        ' Refuses to start when GPS use is ticked but the GPS has not been brought up. Nothing has
        ' been changed yet at this point.
        If CheckBoxUsingGPS.CheckState = CheckState.Checked AndAlso GPSRunning = 0 Then
            MessageBox.Show("GPS not initialized !", "GPS ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If

        MagReadTimeOut = 0

        ' The display needs tab 2 (numeric) or tab 3 (graph). Any other tab switches to tab 2,
        ' disables TabPage6, and blanks the trace panel in cyan with its x position back at zero.
        If TabControl1.SelectedIndex <> 3 And TabControl1.SelectedIndex <> 2 Then
            TabControl1.SelectedIndex = 2

            TabControl1.Update()
            TabPage6.Enabled = False
            grfTrace.FillRectangle(Brushes.Cyan, 0, 0, PanelTrace.Size.Width, PanelTrace.Size.Height)
            F1xstart = 0
            PanelTrace.Invalidate()

        End If

        ' Mode 0 does not start a thread. It pushes the settings and polls after 200 ms, and the
        ' tick then does the single stop-and-go read itself.
        If ComboBoxMode.SelectedIndex = 0 Then
            If RadioButton1.Checked Then
                GpsDataReceived.NumOfSensors = 1
            End If
            If RadioButton2.Checked Then
                GpsDataReceived.NumOfSensors = 2
            End If
            If RadioButton3.Checked Then
                GpsDataReceived.NumOfSensors = 3
            End If
            If RadioButton4.Checked Then
                GpsDataReceived.NumOfSensors = 4
            End If

            GpsDataReceived.AutoSTinc = 0
            If CheckBoxAutoStationInc.Checked = True Then
                GpsDataReceived.AutoSTinc = 1
            End If

            GpsDataReceived.MagMode = ComboBoxMode.SelectedIndex
            GpsDataReceived.CycleTime = CInt(tboxCycleTime.Text)

            ' Position fields are zeroed so the new run does not report a fix left over from an
            ' earlier one.
            GpsDataReceived.easting = 0.0
            GpsDataReceived.northing = 0.0
            GpsDataReceived.Lat = 0.0
            GpsDataReceived.Lon = 0.0

            Dim PortResult As Boolean = OpenPortsToMeasure(0)
            If PortResult = False Then
                Return True
            End If

            GpsDataReceived.BackFromSleep = 0
            SelreliaSetSetupInfo(GpsDataReceived)

            TimerMeasur.Interval = 200

            TimerMeasur.Enabled = True
            Return True
        End If

        ' Refreshes GpsDataReceived from the native side so that the toggle decision below sees
        ' the thread's current flags, not the form's copy.
        SelreliaGetDataInfo(GpsDataReceived)

        If GpsDataReceived.BackFromSleep = 1 Then
            GoTo StopMeasuring
        End If

        If GpsDataReceived.MeasureThreadAlive <> 1 Then
            GoTo StartMeasuring
        End If

' Stop path. It is reached by a stop request, a wake from sleep, or a port that fails to open
' during start. It clears the alive flag and pushes it so the thread sees it, stops the poll
' timer, restores the buttons hidden at start, closes the port and the data file, and runs the
' optional backup.
StopMeasuring:
        GpsDataReceived.MeasureThreadAlive = 0
        'require to restore the 1 next time we wish to measure

        SelreliaSetSetupInfo(GpsDataReceived)
        TimerMeasur.Enabled = False


        If CheckBoxMapNav.CheckState = CheckState.Checked Then
            btnFileMeasureMap.Enabled = True
            btnFileMeasureMap.Visible = True

            btnNavThreshold.Enabled = True
            btnNavThreshold.Visible = True

        End If

        btnClearGraphic.Visible = True
        btnEnterNotes.Visible = True

        If TabControl1.SelectedIndex = 3 Then
            TimerPaintGraph.Enabled = False
            PanelGraph.Invalidate()
        End If

        ' Closes the serial port opened for the run; the file handle is zeroed just below so that
        ' the next start opens a fresh file.
        NewComm1.PortOpen = False
        ComboBoxGraphData.Enabled = True

        Me.Text = "Done...... F1:TAB   F2:NOTE   F3:NAVSET   F4:BACKUP   F5:Wp(->ON)   F6:MEASURE(->ON)"

        If hFileOpen <> 0 Then
            SelreliaCloseFile(hFileOpen)
        End If
        hFileOpen = 0

        If CBAutoDataBackup.Checked = True Then
            Me.Invoke(New EventHandler(AddressOf Me.BackupDataToFlash))
        End If
        Return True
' Start path for the thread-driven modes. It checks storage, reads the navigation settings, opens
' the data file, copies every run setting into GpsDataReceived, opens the ports, and only then
' starts the thread.
StartMeasuring:

        Dim dirSizeI As Integer

        dirSizeI = CInt(DirSize())
        GpsDataReceived.FreeMemory = 60000000 - dirSizeI

        ' With under 30,000 free the run is refused before any file is opened or any button is
        ' hidden.
        If GpsDataReceived.FreeMemory < 30000 Then
            MessageBox.Show("TEMP.DRAM MEMORY FULL.. Please BACKUP your data ,if not done allready, then ERASE DRAM (INFO Tab) ERASE function will delete the entire content of **TempMag Data** folder", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If
        '############################################################################################
        '############################################################################################
        '############################################################################################
        '############################################################################################
        '############################################################################################
        '############################################################################################
        If Nform.txtNavThreshold.Text = Nothing Then
            NAVTHRESHOLD = 1.0
        Else
            NAVTHRESHOLD = CDbl(Nform.txtNavThreshold.Text)
        End If
        ' Color indexes 0 to 5 map to six pen colors; any other index leaves myPen6 as it was.
        If Nform.ComboBoxColor.SelectedIndex = 0 Then
            myPen6.Color = Color.Cyan
        End If
        If Nform.ComboBoxColor.SelectedIndex = 1 Then
            myPen6.Color = Color.Black
        End If
        If Nform.ComboBoxColor.SelectedIndex = 2 Then
            myPen6.Color = Color.Red
        End If
        If Nform.ComboBoxColor.SelectedIndex = 3 Then
            myPen6.Color = Color.Yellow
        End If
        If Nform.ComboBoxColor.SelectedIndex = 4 Then
            myPen6.Color = Color.Green
        End If
        If Nform.ComboBoxColor.SelectedIndex = 5 Then
            myPen6.Color = Color.Blue
        End If
        btnFileMeasureMap.Visible = False
        btnNavThreshold.Visible = False

        btnClearGraphic.Visible = False
        btnEnterNotes.Visible = False
        BtnWpMode.Hide()

        GpsDataReceived.MeasureThreadAlive = 0


        ' With no storage path, the native file handle is zeroed and no file is written. An
        ' already open handle is reused, so FileHeader runs only when a file is newly opened.
        If DataStoragePath = Nothing Then
            SelreliaZeroFileHandle()
            GoTo MeasureCommon
        End If
        If hFileOpen <> 0 Then
            GoTo MeasureCommon
        End If

        hFileOpen = SelreliaOpenFile(DataStoragePath)

        FileHeader(True)

MeasureCommon:
        ' Graph mode on tab 3 starts from a cleared panel with fresh baselines.
        If (TabControl1.SelectedIndex = 3 And ComboBoxMode.SelectedIndex <> 0) Then
            ClearGraph()
        End If

        ' Navigation-only runs close any open data file so nothing is recorded; the handle is
        ' zeroed so later code sees no file.
        If Nform.CheckBoxNavONLY.CheckState = CheckState.Checked Then
            If hFileOpen <> 0 Then
                SelreliaCloseFile(hFileOpen)
            End If
            hFileOpen = 0
            Me.Text = "Navigation ONLY....."
        Else
            Me.Text = "MEASURING.....F1: TAB  F4: BACKUP  F6: MEASURE(->ON)"
        End If

        If RadioButton1.Checked Then
            GpsDataReceived.NumOfSensors = 1
        End If
        If RadioButton2.Checked Then
            GpsDataReceived.NumOfSensors = 2
        End If
        If RadioButton3.Checked Then
            GpsDataReceived.NumOfSensors = 3
        End If
        If RadioButton4.Checked Then
            GpsDataReceived.NumOfSensors = 4
        End If

        GpsDataReceived.AutoSTinc = 0
        If CheckBoxAutoStationInc.Checked = True Then
            GpsDataReceived.AutoSTinc = 1
        End If

        GpsDataReceived.ThreadInterval = ReadTime

        GpsDataReceived.ValidReading = 0
        GpsDataReceived.MagMode = ComboBoxMode.SelectedIndex
        GpsDataReceived.CycleTime = CInt(tboxCycleTime.Text)

        GpsDataReceived.easting = 0.0
        GpsDataReceived.northing = 0.0
        GpsDataReceived.Lat = 0.0
        GpsDataReceived.Lon = 0.0

        ' Line and station are kept as text for the title bar and also converted to Single for the
        ' record. CSng throws on an empty or non-numeric box.
        Line = tboxLine.Text
        Station = tboxStation.Text
        GpsDataReceived.Station = CSng(Station)
        GpsDataReceived.Line = CSng(Line)
        GpsDataReceived.Station_inc = CSng(tboxStationInc.Text)

        GpsDataReceived.UsingGPS = 0
        If CheckBoxUsingGPS.Checked Then
            GpsDataReceived.UsingGPS = 1
        End If

        ' A port that fails to open goes to the stop path, which undoes the button and file
        ' changes made above.
        Dim PortStarted As Boolean = OpenPortsToMeasure(0)
        If PortStarted = False Then
            GoTo StopMeasuring
        End If


        GpsDataReceived.BackFromSleep = 0

        ' Ellipsoid index and the three datum shifts go into the record. Convert.ToInt32 throws
        ' unless each box holds a whole number.
        GpsDataReceived.Datum = ComboBoxEllipsoid.SelectedIndex
        GpsDataReceived.dX = Convert.ToInt32(txtboxdX.Text)
        GpsDataReceived.dY = Convert.ToInt32(txtboxdY.Text)
        GpsDataReceived.dZ = Convert.ToInt32(txtboxdZ.Text)

        ' Settings must be pushed before the thread starts, because the thread is given the same
        ' record.
        SelreliaSetSetupInfo(GpsDataReceived)

        TimerMeasur.Interval = ReadTime

        If TabControl1.SelectedIndex = 2 Then
            If ReadTime < 500 Then
                TimerMeasur.Interval = 1000
            End If
        End If

        If TabControl1.SelectedIndex = 3 Then
            If ReadTime < 200 Then
                TimerMeasur.Interval = 1000
            End If
        End If

        SelreliaStartMeasureThread(GpsDataReceived)

        ' Once the thread is running the timer fires every 20 ms, and each tick only asks whether
        ' new data is ready.
        TimerMeasur.Interval = 20
        TimerMeasur.Enabled = True

        Return True


    End Function

    ''' <summary>
    ''' Polls for and displays one reading. The timer is switched off on entry so that DoEvents and
    ''' message boxes cannot re-enter the handler. Each exit path re-enables it only when the run
    ''' should go on: mode 0 always ends with it off, and the memory-full exit leaves it off.
    ''' </summary>
    Private Sub TimerMeasur_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMeasur.Tick
        TimerMeasur.Enabled = False

        ' GetTickCount gives milliseconds, so the difference from the previous stamp is the time
        ' between ticks.
        MT = GetTickCount() - et

        et = GetTickCount()

        h1 = ""
        h2 = ""
        h3 = ""
        h4 = ""

        Dim dirSizeI As Integer

        ' Mode 0: does one stop-and-go read on this tick, then falls through to the display code
        ' and to MeasurEnd, which stops the timer.
        If ComboBoxMode.SelectedIndex = 0 Then
            Me.Text = "Measuring.....       F1: TAB  F4: BACKUP  F6: MEASURE(->OFF)"
            dirSizeI = CInt(DirSize())
            GpsDataReceived.FreeMemory = 60000000 - dirSizeI

            Application.DoEvents()

            ' The file is opened only for the duration of this read and is closed again right
            ' after the read below.
            If DataStoragePath = Nothing Then
                SelreliaZeroFileHandle()
            Else
                If hFileOpen = 0 Then
                    hFileOpen = SelreliaOpenFile(DataStoragePath)
                End If
            End If

            GpsDataReceived.UsingGPS = 1

            ' Without map navigation or GPS, position comes from the line and station boxes. The
            ' UsingGPS flag set to 1 above is then cleared for this read.
            If CheckBoxMapNav.Checked = False And CheckBoxUsingGPS.Checked = False Then

                Line = tboxLine.Text

                ' Auto-increment is done in Decimal and written back to the box, so the next read
                ' starts from it. For example, station 10.5 with increment 0.5 becomes 11.0. An
                ' empty box counts as 0.
                If CheckBoxAutoStationInc.Checked = True Then
                    Dim ST As Decimal

                    If tboxStation.Text = Nothing Then
                        ST = 0
                    Else
                        ST = CType(tboxStation.Text, Decimal)
                    End If

                    Dim ST_inc As Decimal
                    If tboxStationInc.Text = Nothing Then
                        ST_inc = 0
                    Else
                        ST_inc = CType(tboxStationInc.Text, Decimal)
                    End If

                    ST = ST + ST_inc
                    tboxStation.Text = CType(ST, String)
                End If
                Station = tboxStation.Text

                GpsDataReceived.Station = CSng(Station)
                GpsDataReceived.Line = CSng(Line)
                GpsDataReceived.UsingGPS = 0

            End If

            ' The updated line and station must reach the native side before SelreliaStopAndGoRead
            ' takes the reading.
            SelreliaSetSetupInfo(GpsDataReceived)
            SelreliaStopAndGoRead()

            If hFileOpen <> 0 Then
                SelreliaCloseFile(hFileOpen)
            End If
            hFileOpen = 0
            ReadAllSensors()

        Else
            ' No new data from the thread means nothing to show, so the handler exits at once and,
            ' while the thread runs, polls again on the next tick.
            Dim n As Integer = SelreliaCheckDataReadyForUI()
            If n = 0 Then
                If GpsDataReceived.MeasureThreadAlive = 1 Then TimerMeasur.Enabled = True
                GoTo MeasurDone
            End If
            ' A failed read while a file is open and free memory is under 30,000 stops the run
            ' through the measure button handler, warns, and exits with the timer still off. Any
            ' other failure resumes the thread and polls again.
            If Not ReadAllSensors() Then
                If hFileOpen <> 0 Then
                    If GpsDataReceived.FreeMemory < 30000 Then
                        btnMeasure.Invoke(New EventHandler(AddressOf btnMeasure_Click))
                        Application.DoEvents()
                        MessageBox.Show("TEMP.DRAM MEMORY FULL.. Please BACKUP your data ,if not done allready, then ERASE DRAM (INFO Tab) ERASE function will delete the entire content of **TempMag Data** folder", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                        GoTo MeasurDone
                    End If
                End If
                SelreliaSyncAndResumeDataThreadFromUI()
                TimerMeasur.Enabled = True
                GoTo MeasurDone
            ElseIf GpsDataReceived.BackFromSleep = 1 Then
                MeasureGraphicOrNumericStartStop()

                SelreliaSyncAndResumeDataThreadFromUI()
                TimerMeasur.Enabled = True
                GoTo MeasurDone
            End If
        End If
        ' The title shows the two label captions with the current line and station. The same text
        ' is copied to the large label, which is shown again only on the numeric path.
        Me.Text = Label30.Text + "  " + Line + "  " + Label31.Text + "  " + Station + "  "

        lblBigLatLong.Hide()

        lblBigLatLong.Text = Me.Text

        If CheckBoxMapNav.Checked = True And CheckBoxUsingGPS.Checked = True Then
            ' Distance to the waypoint is appended only when map navigation and GPS are both on.
            Me.Text = Me.Text + "    " + "DTWp: " + System.Convert.ToString(GpsDataReceived.DistanceLeft) + "m"
        End If
        ' Percent free is shown as its first four characters. For example, 12,345,678 free gives
        ' 20.57613, shown as "20.5", and 45,000,000 gives "75".
        Dim temp As Double = 100 * (GpsDataReceived.FreeMemory / 60000000)
        If hFileOpen <> 0 Then
            Me.Text = Me.Text + "    " + "FM: " + Mid(temp.ToString, 1, 4) + "%"
        End If


        ' The paint timer runs only while the graph tab is shown.
        If TabControl1.SelectedIndex = 3 Then
            TimerPaintGraph.Enabled = True
        Else
            TimerPaintGraph.Enabled = False
        End If

        Noise = (GpsDataReceived.Noise)

        ' Each displayed reading advances the trace by one pixel. MeasurGraphic copies the end
        ' point into the start point after drawing.
        F1xend = F1xstart + 1


        ' The graph tab draws the trace; every other tab uses the numeric display.
        If TabControl1.SelectedIndex = 3 Then
            MeasurGraphic()
            GoTo MeasurEnd
        End If
        lblBigLatLong.Show()


        MeasurNumeric()

MeasurEnd:
        ' Mode 0 ends here with the timer off and a done title. Other modes let the thread go on
        ' and poll again.
        If ComboBoxMode.SelectedIndex = 0 Then
            TimerMeasur.Enabled = False
            Me.Text = ("DONE-----> Line: " + Line + "   Station: " + Station + "    FM: " + Mid(temp.ToString, 1, 4) + "%       F6:MEASURE(->ON)")
            If CBAutoDataBackup.Checked = True Then
                Me.Invoke(New EventHandler(AddressOf Me.BackupDataToFlash))
            End If
        Else
            SelreliaSyncAndResumeDataThreadFromUI()
            TimerMeasur.Enabled = True
        End If
        Application.DoEvents()
MeasurDone:

    End Sub

    ''' <summary>
    ''' Draws one segment per trace from the previous point to the new one, chosen by sensor count
    ''' and by ComboBoxGraphData, updates the reading and gradient labels, and then shows the
    ''' navigation arrow. Always returns True.
    ''' </summary>
    Public Function MeasurGraphic() As Boolean
        Dim temp2 As Double

        '################################################################################Graphic
        '################################################################################Graphic
        '################################################################################Graphic
        '################################################################################Graphic
        '################################################################################Graphic
        If GpsDataReceived.MeasureThreadAlive = 1 And Nform.CheckBoxNavONLY.Checked = True Then
            Return True
        End If

        '################################################################################Graphic

        lblGraphH2.Show()
        lblGraphGrad12.Show()
        Label47.Show()
        Label46.Show()

        If RadioButton1.Checked Then

            lblGraphNoise1.Text = Format(Noise, "###0.00")

            lblGraphH1.Text = h1

            lblGraphH2.Hide()
            lblGraphGrad12.Hide()
            Label47.Hide()
            Label46.Hide()

            ' GetFraction gives a value in [0,1), so y runs from -1 up to just under height-1, and
            ' readings wrap around the panel once per scale step.
            F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height - 1)

            grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)
        ElseIf RadioButton2.Checked Then
            lblGraphNoise2.Text = lblGraphNoise1.Text
            lblGraphNoise1.Text = Format(Noise, "###0.00")

            lblGraphH1.Text = h1
            lblGraphH2.Text = h2

            ' The gradient label shows the second reading minus the first.
            temp2 = CDbl(h2) - CDbl(h1)
            lblGraphGrad12.Text = Format(temp2, "####0.00")

            If ComboBoxGraphData.SelectedIndex = 0 Then
                F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 1 Then
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 2 Then
                ' The difference replaces h2 only after the labels were set, so the labels keep
                ' the raw text while the plotted value is h1 minus h2.
                h2 = CStr((CDbl(h1) - CDbl(h2)))
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 3 Then
                ' Stacked view: each trace is scaled to half the panel and offset into its own
                ' band. With height 200, a second-trace fraction of 0.4 lands at 0.4*100+100 =
                ' 180.
                F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height * 0.5 + 1)
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height * 0.5 + (PanelGraph.Size.Height * 0.5))
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)
            End If

        ElseIf RadioButton3.Checked Then
            lblGraphNoise2.Text = lblGraphNoise1.Text
            lblGraphNoise1.Text = Format(Noise, "###0.00")

            lblGraphH1.Text = h1
            lblGraphH2.Text = h2
            lblGraphH3.Text = h3
            lblGraphH4.Text = ""

            temp2 = CDbl(h2) - CDbl(h1)
            lblGraphGrad12.Text = Format(temp2, "####0.00")

            If ComboBoxGraphData.SelectedIndex = 0 Then
                F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 1 Then
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 2 Then
                F2yend = CInt(GetFraction(h3) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen4, F1xstart, F2ystart, F1xend, F2yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 3 Then
                h2 = CStr((CDbl(h1) - CDbl(h2)))
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 4 Then
                ' Three stacked bands of a third of the height each. The offsets 0.33 and 0.66
                ' match the band centres set by H1AndH2AndH3Init.
                F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height * 0.33 + 1)
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height * 0.33 + (PanelGraph.Size.Height * 0.33))
                F2yend = CInt(GetFraction(h3) * PanelGraph.Size.Height * 0.33 + (PanelGraph.Size.Height * 0.66))
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)
                grf.DrawLine(myPen4, F1xstart, F2ystart, F1xend, F2yend)
            End If

        ElseIf RadioButton4.Checked Then
            lblGraphNoise2.Text = lblGraphNoise1.Text
            lblGraphNoise1.Text = Format(Noise, "###0.00")

            lblGraphH1.Text = h1
            lblGraphH2.Text = h2
            lblGraphH3.Text = h3
            lblGraphH4.Text = h4

            temp2 = CDbl(h2) - CDbl(h1)
            lblGraphGrad12.Text = Format(temp2, "####0.00")
            ' With four sensors a second gradient, the fourth reading minus the third, goes to its
            ' own label.
            temp2 = CDbl(h4) - CDbl(h3)
            lblGraphGrad34.Text = Format(temp2, "####0.00")

            If ComboBoxGraphData.SelectedIndex = 0 Then
                F1yend = CInt(GetFraction(h1) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 1 Then
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 2 Then
                F2yend = CInt(GetFraction(h3) * PanelGraph.Size.Height - 1)
                grf.DrawLine(myPen4, F1xstart, F2ystart, F1xend, F2yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 3 Then
                G2yend = CInt(GetFraction(h4) * PanelGraph.Size.Height * 0.25 - 1)
                grf.DrawLine(myPen5, F1xstart, G2ystart, F1xend, G2yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 4 Then
                h2 = CStr((CDbl(h1) - CDbl(h2)))
                G1yend = CInt(GetFraction(h2) * PanelGraph.Size.Height + 1)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 5 Then
                h4 = CStr((CDbl(h3) - CDbl(h4)))
                G2yend = CInt((GetFraction(h4) * PanelGraph.Size.Height * 0.25) + 1)
                grf.DrawLine(myPen2, F1xstart, G2ystart, F1xend, G2yend)

            ElseIf ComboBoxGraphData.SelectedIndex = 6 Then
                ' Four bands of a quarter each. With height 200, a third-trace fraction of 0.4
                ' gives 0.4*50+100 = 120, inside the 100 to 150 band.
                F1yend = CInt((GetFraction(h1) * PanelGraph.Size.Height * 0.25) + 1)
                G1yend = CInt((GetFraction(h2) * PanelGraph.Size.Height * 0.25) + (PanelGraph.Size.Height * 0.25))
                F2yend = CInt((GetFraction(h3) * PanelGraph.Size.Height * 0.25) + (PanelGraph.Size.Height * 0.5))
                G2yend = CInt((GetFraction(h4) * PanelGraph.Size.Height * 0.25) + (PanelGraph.Size.Height * 0.75))
                grf.DrawLine(myPen, F1xstart, F1ystart, F1xend, F1yend)
                grf.DrawLine(myPen2, F1xstart, G1ystart, F1xend, G1yend)
                grf.DrawLine(myPen4, F1xstart, F2ystart, F1xend, F2yend)
                grf.DrawLine(myPen5, F1xstart, G2ystart, F1xend, G2yend)
            End If

        End If

        ' End points become start points for the next tick. This is why every trace keeps its own
        ' y field even when only one is drawn.
        F1xstart = F1xend
        F1ystart = F1yend
        G1ystart = G1yend
        F2ystart = F2yend
        G2ystart = G2yend

        ' Past the right edge the panel is cleared and x goes back to zero. On a 240-pixel panel
        ' this happens on the reading drawn at x 241.
        If F1xend > PanelGraph.Size.Width Then
            ClearGraph()
        End If

        '################################################################################Graphic
        pbArrivedg.Hide()

        ' All arrows are hidden first, so at most the arrow chosen below, plus the arrived marker,
        ' stays visible.
        pbTurnRightg.Hide()
        pbTurnLeftg.Hide()

        pbStraightUpg.Hide()
        pbReversedg.Hide()

        If CheckBoxMapNav.Checked = False Then
            Return True
        End If

        '################################################################################Graphic
        If ComboBoxMode.SelectedIndex = 2 Then
            Return True
        End If

        ' A distance left below -0.5 shows only the reversed arrow and skips the steering choice.
        If GpsDataReceived.DistanceLeft < -0.5 Then

            pbReversedg.Show()
            Return True
        End If

        ' Steering uses a symmetric dead band. With threshold 1.0, off-track -1.5 shows turn
        ' right, 1.5 shows turn left, and 0.3 shows straight.
        If GpsDataReceived.OffTrack < -1.0 * NAVTHRESHOLD Then
            pbTurnRightg.Show()
        Else

            If GpsDataReceived.OffTrack > NAVTHRESHOLD Then

                pbTurnLeftg.Show()
            Else
                pbStraightUpg.Show()

            End If
        End If

        ' Because values below -0.5 have already returned, the arrived marker shows for distances
        ' from -0.5 up to under 1.
        If GpsDataReceived.DistanceLeft > -1 And GpsDataReceived.DistanceLeft < 1 Then
            pbArrivedg.Show()
        End If

        Return True
    End Function

    Private Sub btnClearGraphic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearGraphic.Click

        ClearGraph()

    End Sub

    ''' <summary>
    ''' Wipes the panel white and redraws the baselines. The stacked choice of ComboBoxGraphData
    ''' (index 3 for two sensors, 4 for three, 6 for four) gets one baseline per band; every other
    ''' choice gets a single mid-height line.
    ''' </summary>
    Public Function ClearGraph()
        grf.FillRectangle(Brushes.White, 0, 0, PanelGraph.Size.Width, PanelGraph.Size.Height)

        If RadioButton1.Checked Then
            HInit()
        End If
        If RadioButton2.Checked Then
            If ComboBoxGraphData.SelectedIndex < 3 Then
                HInit()
            Else
                H1AndH2Init()
            End If
        End If
        If RadioButton3.Checked Then
            If ComboBoxGraphData.SelectedIndex < 4 Then
                HInit()

            Else
                H1AndH2AndH3Init()
            End If
        End If
        If RadioButton4.Checked Then
            If ComboBoxGraphData.SelectedIndex < 6 Then
                HInit()

            Else
                H1AndH2AndH3AndH4Init()
            End If
        End If

        ' The border is drawn last so that the baselines do not overwrite it.
        grf.DrawRectangle(myPen3, 0, 0, PanelGraph.Size.Width - 1, PanelGraph.Size.Height - 1)

        PanelGraph.Invalidate()

    End Function

    ''' <summary>
    ''' All traces start at mid-height at x 0, matching the single-band scaling used in the
    ''' non-stacked views.
    ''' </summary>
    Function HInit()
        F1ystart = CInt(PanelGraph.Size.Height * 0.5)
        G1ystart = CInt(PanelGraph.Size.Height * 0.5)
        G2ystart = CInt(PanelGraph.Size.Height * 0.5)
        F2ystart = CInt(PanelGraph.Size.Height * 0.5)
        G1xstart = 0
        G2xstart = 0
        F1xstart = 0

        grf.DrawLine(myPen3, 0, F1ystart, PanelGraph.Size.Width - 1, F1ystart)

    End Function

    ''' <summary>
    ''' Band centres at a quarter and three quarters of the height, one for each half used by the
    ''' two-sensor stacked view.
    ''' </summary>
    Function H1AndH2Init()
        F1ystart = CInt(PanelGraph.Size.Height * 0.25)
        F1xstart = 0
        grf.DrawLine(myPen3, 0, F1ystart, PanelGraph.Size.Width - 1, F1ystart)
        G1ystart = CInt(PanelGraph.Size.Height * 0.75)
        G1xstart = 0
        grf.DrawLine(myPen3, 0, G1ystart, PanelGraph.Size.Width - 1, G1ystart)
    End Function

    ''' <summary>
    ''' Three band centres at 0.165, 0.495 and 0.825 of the height, one for each third.
    ''' </summary>
    Function H1AndH2AndH3Init()
        F1ystart = CInt(PanelGraph.Size.Height * 0.165)
        F1xstart = 0
        grf.DrawLine(myPen3, 0, F1ystart, PanelGraph.Size.Width - 1, F1ystart)
        G1ystart = CInt(PanelGraph.Size.Height * 0.495)
        G1xstart = 0
        grf.DrawLine(myPen3, 0, G1ystart, PanelGraph.Size.Width - 1, G1ystart)
        F2ystart = CInt(PanelGraph.Size.Height * 0.825)
        F2xstart = 0
        grf.DrawLine(myPen3, 0, F2ystart, PanelGraph.Size.Width - 1, F2ystart)
    End Function

    ''' <summary>
    ''' Four band centres. With height 200 they fall at 25, 75, 125 and 175.
    ''' </summary>
    Function H1AndH2AndH3AndH4Init()
        F1ystart = CInt(PanelGraph.Size.Height * 0.125)
        F1xstart = 0
        grf.DrawLine(myPen3, 0, F1ystart, PanelGraph.Size.Width - 1, F1ystart)
        G1ystart = CInt(PanelGraph.Size.Height * 0.375)
        G1xstart = 0
        grf.DrawLine(myPen3, 0, G1ystart, PanelGraph.Size.Width - 1, G1ystart)
        F2ystart = CInt(PanelGraph.Size.Height * 0.625)
        F2xstart = 0
        grf.DrawLine(myPen3, 0, F2ystart, PanelGraph.Size.Width - 1, F2ystart)
        G2ystart = CInt(PanelGraph.Size.Height * 0.875)
        G2xstart = 0
        grf.DrawLine(myPen3, 0, G2ystart, PanelGraph.Size.Width - 1, G2ystart)
    End Function

    Function GetFraction(ByVal num As Double) As Double
        Dim Fraction As Double

        Fraction = num / Convert.ToDouble(ComboBoxScaleGraphic.Text)

        GetFraction = Fraction - Int(Fraction)

        Exit Function

    End Function

#End Region

End Class
