' Handles the form's keypad and map-screen input and keeps the line, station and navigation
' display in step with the shared GpsDataReceived record. Button and panel clicks read the line
' and station text boxes, change them by their increment boxes, write the result into
' GpsDataReceived and push it on with SelreliaSetSetupInfo. Map clicks and pointer moves convert
' between map pixels and easting/northing using cMapInfo and the scale field. MeasurNumeric and
' TimerMapNavSub draw the position and the steering arrows. The tab-change handler decides which
' tabs, panels and key hints are available, depending on whether a measurement is running.
Imports System
Imports System.Threading
Imports SelreliaBmpSave.clsWriteBMP
Imports System.Runtime.InteropServices
Imports SelreliaBmpSave

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts the splash on its own background thread so that thread cannot keep the process alive.
    ''' Up is reset before the thread starts so that a signal left over from earlier cannot end the
    ''' wait early. Main then blocks until Up is signalled or 5000 ms pass, whichever comes first,
    ''' and only then runs the main form.
    ''' </summary>
    Public Shared Sub Main()
        Dim splashThread As New Thread(AddressOf StartSplash)
        splashThread.IsBackground = True
        SplashForm.Up.Reset()
        splashThread.Start()
        SplashForm.Up.WaitOne(5000)
        Application.Run(New Form1())
    End Sub

#Region "cursor keys management"

    ''' <summary>
    ''' Adds the line increment to the line value. In VB an empty Text compares equal to Nothing, so
    ''' a blank box counts as 0, but non-numeric text makes Convert.ToDecimal throw. Example: line
    ''' "10" and increment "2.5" give "12.5". Nothing is sent to GpsDataReceived here.
    ''' </summary>
    Private Sub btnLineUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineUP.Click
        Dim lin As Decimal
        If tboxLine.Text = Nothing Then
            lin = 0
        Else
            lin = Convert.ToDecimal(tboxLine.Text)
        End If
        Dim incline As Decimal
        If tboxLineInc.Text = Nothing Then
            incline = 0
        Else
            incline = Convert.ToDecimal(tboxLineInc.Text)
        End If
        lin = lin + incline
        tboxLine.Text = Convert.ToString(lin)

    End Sub
    ''' <summary>
    ''' Same parsing as the line-up button but subtracts the increment. Example: line "10" and
    ''' increment "2.5" give "7.5", and a blank line box with increment "3" gives "-3".
    ''' </summary>
    Private Sub btnLineDWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineDWN.Click
        Dim lin As Decimal
        If tboxLine.Text = Nothing Then
            lin = 0
        Else
            lin = Convert.ToDecimal(tboxLine.Text)
        End If
        Dim incline As Decimal
        If tboxLineInc.Text = Nothing Then
            incline = 0
        Else
            incline = Convert.ToDecimal(tboxLineInc.Text)
        End If
        lin = lin - incline
        tboxLine.Text = Convert.ToString(lin)
    End Sub
    ''' <summary>
    ''' Adds the station increment to the station box only. Blank boxes count as 0, and the result
    ''' is written back as a Decimal string.
    ''' </summary>
    Private Sub btnStationUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStationUP.Click
        Dim sta As Decimal
        If tboxStation.Text = Nothing Then
            sta = 0
        Else
            sta = Convert.ToDecimal(tboxStation.Text)
        End If
        Dim incsta As Decimal
        If tboxStationInc.Text = Nothing Then
            incsta = 0
        Else
            incsta = Convert.ToDecimal(tboxStationInc.Text)
        End If
        sta = sta + incsta
        tboxStation.Text = Convert.ToString(sta)
    End Sub
    ''' <summary>
    ''' Subtracts the station increment from the station box. It uses the same blank-as-zero rule as
    ''' the other arrow buttons.
    ''' </summary>
    Private Sub btnStationDWN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStationDWN.Click
        Dim sta As Decimal
        If tboxStation.Text = Nothing Then
            sta = 0
        Else
            sta = Convert.ToDecimal(tboxStation.Text)
        End If
        Dim incsta As Decimal
        If tboxStationInc.Text = Nothing Then
            incsta = 0
        Else
            incsta = Convert.ToDecimal(tboxStationInc.Text)
        End If
        sta = sta - incsta
        tboxStation.Text = Convert.ToString(sta)
    End Sub
    ''' <summary>
    ''' Unlike the button handlers, this steps the station forward and also stores it in
    ''' GpsDataReceived.Station as a Single, sends it on through SelreliaSetSetupInfo, and updates
    ''' the title. The untyped locals still hold Decimal values from Convert.ToDecimal, so the sum
    ''' is exact before the Single conversion.
    ''' </summary>
    Public Sub ChangeStationStop(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sta
        If tboxStation.Text = Nothing Then
            sta = 0
        Else
            sta = Convert.ToDecimal(tboxStation.Text)
        End If
        Dim incsta
        If tboxStationInc.Text = Nothing Then
            incsta = 0
        Else
            incsta = Convert.ToDecimal(tboxStationInc.Text)
        End If
        sta = sta + incsta
        tboxStation.Text = Convert.ToString(sta)

        GpsDataReceived.Station = Convert.ToSingle(sta)
        SelreliaSetSetupInfo(GpsDataReceived)
        Me.Text = "Line: " & tboxLine.Text & "   Station: " & tboxStation.Text
    End Sub
    ''' <summary>
    ''' Negates the station increment, so each call flips the direction of travel. For example, "5"
    ''' becomes "-5" and shows the down arrow, and a second call restores "5" with the up arrow. A
    ''' blank box stays 0, which shows the up arrow. The new value is stored in Station_inc and
    ''' pushed on. The title is refreshed only when no measure thread is running.
    ''' </summary>
    Public Sub ChangeStationSeparation(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim scalstat
        If tboxStationInc.Text = Nothing Then
            scalstat = 0
        Else
            scalstat = Decimal.MinusOne * Convert.ToDecimal(tboxStationInc.Text)
        End If
        If scalstat < 0 Then
            PictureSTDWN.Visible = True
            PictureSTUP.Visible = False
        Else
            PictureSTDWN.Visible = False
            PictureSTUP.Visible = True
        End If
        tboxStationInc.Text = Convert.ToString(scalstat)

        GpsDataReceived.Station_inc = Convert.ToSingle(scalstat)
        SelreliaSetSetupInfo(GpsDataReceived)
        If GpsDataReceived.MeasureThreadAlive = False Then
            Me.Text = "Line: " & tboxLine.Text & "   Station: " & tboxStation.Text
        End If
    End Sub

#End Region

#Region "Cursor/screen management"

    ''' <summary>
    ''' Right-clicking first swaps the live sensor panel for the old-values panel. The line buttons
    ''' and station arrows are then hidden and re-shown only in hand-control mode. Two paths follow.
    ''' While measuring without GPS, hand control steps the line (left adds, right subtracts),
    ''' otherwise SelreliaIncStation runs, and the method exits. With no measure thread, or with GPS
    ''' checked, it falls through to the later hand-control block.
    ''' </summary>
    Private Sub Panel6_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel6.MouseDown
        Dim lin As Decimal


        If e.Button = MouseButtons.Right Then
            PanelNumSensor1And2.Hide()
            PanelOldNumSensor1And2.Show()
        End If

        ButLineMinus.Visible = False
        ButLinePlus.Visible = False
        PictureSTDWN.Visible = False
        PictureSTUP.Visible = False
        Dim incline As Decimal
        If GpsDataReceived.MeasureThreadAlive = False Then
            'no measure thread: handled below
        Else
            If CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                'GPS lock on: handled below
            Else
                If CheckBoxHC.CheckState = CheckState.Checked Then
                    'if Handcontrol is on
                    ButLineMinus.Visible = True
                    ButLinePlus.Visible = True
                    Dim scalstat As Decimal
                    ' scalstat starts at 0 when the box is blank, so the up arrow is shown in that
                    ' case.
                    If tboxStationInc.Text <> Nothing Then scalstat = Convert.ToDecimal(tboxStationInc.Text)
                    If scalstat < 0 Then
                        PictureSTDWN.Visible = True
                        PictureSTUP.Visible = False
                    Else
                        PictureSTDWN.Visible = False
                        PictureSTUP.Visible = True
                    End If
                    If tboxLine.Text = Nothing Then
                        lin = 0
                    Else
                        lin = Convert.ToDecimal(tboxLine.Text)
                    End If

                    If tboxLineInc.Text = Nothing Then
                        incline = 0
                    Else
                        incline = Convert.ToDecimal(tboxLineInc.Text)
                    End If
                    If e.Button = MouseButtons.Left Then
                        lin = lin + incline

                    End If

                    If e.Button = MouseButtons.Right Then
                        lin = lin - incline

                    End If
                    tboxLine.Text = Convert.ToString(lin)
                    GpsDataReceived.Line = lin
                    SelreliaSetSetupInfo(GpsDataReceived)
                Else
                    SelreliaIncStation()
                End If
                ' Leaving here keeps the measuring path from also running the hand-control block
                ' below, which would step the line a second time.
                Exit Sub
            End If
        End If
        ' Reached when no measure thread runs or GPS is checked. In this block a left click
        ' subtracts the line increment and a right click adds it, the reverse of the measuring
        ' branch above. It also refreshes the title.
        If CheckBoxHC.CheckState = CheckState.Checked Then
            'if Handcontrol is on
            ButLineMinus.Visible = True
            ButLinePlus.Visible = True
            Dim scalstat As Decimal
            If tboxStationInc.Text <> Nothing Then scalstat = Convert.ToDecimal(tboxStationInc.Text)
            If scalstat < 0 Then
                PictureSTDWN.Visible = True
                PictureSTUP.Visible = False
            Else
                PictureSTDWN.Visible = False
                PictureSTUP.Visible = True
            End If
            If tboxLine.Text = Nothing Then
                lin = 0
            Else
                lin = Convert.ToDecimal(tboxLine.Text)
            End If

            If tboxLineInc.Text = Nothing Then
                incline = 0
            Else
                incline = Convert.ToDecimal(tboxLineInc.Text)
            End If
            If e.Button = MouseButtons.Left Then
                lin = lin - incline

            End If

            If e.Button = MouseButtons.Right Then
                lin = lin + incline
            End If
            tboxLine.Text = Convert.ToString(lin)
            GpsDataReceived.Line = lin
            SelreliaSetSetupInfo(GpsDataReceived)

            Me.Text = "Line: " & tboxLine.Text & "   Station: " & tboxStation.Text
        End If
    End Sub

    ''' <summary>
    ''' Same as the measuring branch of Panel6_MouseDown, without the line buttons or arrows. With
    ''' hand control it steps the line by the increment (left adds, right subtracts) and pushes it
    ''' on. Otherwise it calls SelreliaIncStation. It does nothing while no measure thread runs or
    ''' GPS is checked.
    ''' </summary>
    Private Sub PanelOldNumSensor1And2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelOldNumSensor1And2.MouseDown

        If e.Button = MouseButtons.Right Then
            PanelNumSensor1And2.Hide()
            PanelOldNumSensor1And2.Show()

        End If
        Dim incline As Decimal
        If GpsDataReceived.MeasureThreadAlive = False Then
            'do nothing in no measure thread
        Else
            If CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                'do nothing in GPS lock on
            Else
                If CheckBoxHC.CheckState = CheckState.Checked Then
                    'if Handcontrol is on
                    Dim lin As Decimal
                    If tboxLine.Text = Nothing Then
                        lin = 0
                    Else
                        lin = Convert.ToDecimal(tboxLine.Text)
                    End If

                    If tboxLineInc.Text = Nothing Then
                        incline = 0
                    Else
                        incline = Convert.ToDecimal(tboxLineInc.Text)
                    End If

                    If e.Button = MouseButtons.Left Then
                        lin = lin + incline

                    End If


                    If e.Button = MouseButtons.Right Then
                        lin = lin - incline

                    End If

                    tboxLine.Text = Convert.ToString(lin)
                    GpsDataReceived.Line = lin
                    SelreliaSetSetupInfo(GpsDataReceived)

                Else
                    SelreliaIncStation()
                End If
            End If
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Left clicks flip the overlay panels through the toggle field: when toggle is True the panels
    ''' are shown at the clicked height and toggle becomes False, and the next click hides them and
    ''' sets it back. NavONLY being checked always takes the hide branch. Right clicks set a course
    ''' from the current GPS fix to the clicked point.
    ''' </summary>
    Public Sub PictureBoxMap_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxMap.MouseDown

        If e.Button = MouseButtons.Left Then
            If Nform.CheckBoxNavONLY.CheckState <> CheckState.Checked AndAlso toggle = True Then
                If Nform.CheckBoxOffCourse.Checked = True Then
                    lblOffCourse.Visible = True
                End If
                ' The trace panel sits 40 pixels above the sensor panel. Both use the click's Y so
                ' they appear where the screen was touched.
                PanelNumSensor1And2.Location = New Point(16, e.Y)
                PanelNumSensor1And2.Show()
                PanelTrace.Location = New Point(16, e.Y - 40)
                If Nform.CheckBoxTrace.Checked = True Then
                    PanelTrace.Show()
                End If
                If RadioButton3.Checked Or RadioButton4.Checked Then
                    PanelNumSensor3And4.Show()
                End If
                ' The file, threshold, notes and waypoint buttons are offered only when no
                ' measurement is running.
                If GpsDataReceived.MeasureThreadAlive = False Then
                    btnFileMeasureMap.Show()
                    btnNavThreshold.Show()
                    btnEnterNotes.Show()
                    BtnWpMode.Show()
                End If
                toggle = False
            Else
                PanelTrace.Hide()
                PanelNumSensor1And2.Hide()
                PanelNumSensor3And4.Hide()
                btnFileMeasureMap.Hide()
                btnNavThreshold.Hide()
                btnEnterNotes.Hide()
                BtnWpMode.Hide()
                If Nform.CheckBoxTrace.Checked = True Then
                    PanelTrace.Hide()
                End If
                toggle = True
            End If
        End If
        ' Right-click course setting needs three things: the measure timer stopped, GPS in use
        ' with the port open, and map navigation on. Without GPS or with the port closed, the user
        ' is told it is not initialized. With map navigation off, the click is ignored.
        If e.Button = MouseButtons.Right Then
            If TimerMeasur.Enabled = True Then
                'do nothing if measuring
            ElseIf CheckBoxUsingGPS.Checked And GPSComm.PortOpen Then
                If CheckBoxMapNav.CheckState = CheckState.Unchecked Then
                    'do nothing
                Else
                    PanelNumSensor1And2.Hide()
                    ' The datum and the dX/dY/dZ shifts are sent on before reading GPS.
                    ' Convert.ToInt32 throws on a blank or non-numeric shift box.
                    GpsDataReceived.Datum = ComboBoxEllipsoid.SelectedIndex
                    GpsDataReceived.dX = Convert.ToInt32(txtboxdX.Text)
                    GpsDataReceived.dY = Convert.ToInt32(txtboxdY.Text)
                    GpsDataReceived.dZ = Convert.ToInt32(txtboxdZ.Text)
                    SelreliaSetSetupInfo(GpsDataReceived)
                    Dim intret As Integer
                    Dim INT1 As Integer
                    Dim INT2 As Integer
                    ' DoEvents lets the wait cursor appear before the blocking GPS reads start.
                    Cursor.Current = Cursors.WaitCursor
                    Application.DoEvents()
                    Dim iTry As Integer
                    ' Tries SelreliaReadGPS up to five times and stops at the first nonzero
                    ' return. If all five return 0, intret stays 0 and the method reports an
                    ' uninitialized GPS and exits.
                    For iTry = 5 To 1 Step -1
                        intret = SelreliaReadGPS(GPSComm.mintHandle, GpsDataReceived)
                        If intret Then Exit For
                    Next
                    Cursor.Current = Cursors.Default
                    Application.DoEvents()
                    If intret Then
                        SelreliaGetDataInfo(GpsDataReceived)
                        ' The current fix is kept in lat1/lon1 as the course start before easting
                        ' and northing are overwritten with the clicked point.
                        GpsDataReceived.lat1 = GpsDataReceived.Lat
                        GpsDataReceived.lon1 = GpsDataReceived.Lon
                        ' Turns the current easting/northing into a map pixel. INT1 and INT2 are
                        ' Integers, so each Double result is rounded on assignment. Example:
                        ' TLEasting 500000, easting 500100, ResX 0.5 and scale 2 give -200, then
                        ' -100, and the sign flip makes it 100.
                        INT1 = (cMapInfo.TLEasting - GpsDataReceived.easting) / cMapInfo.ResX
                        INT2 = (cMapInfo.TLNorthing - GpsDataReceived.northing) / cMapInfo.ResY
                        INT1 = INT1 / scale
                        INT2 = INT2 / scale
                        If INT1 < 0 Then INT1 = INT1 * -1
                        If INT2 < 0 Then INT2 = INT2 * -1
                        ' The clicked point goes back to map coordinates from e.X and e.Y, times
                        ' the display scale, x growing eastward as on the drawn map. The dX and dY
                        ' datum shift is then subtracted before the lat/lon conversion.
                        GpsDataReceived.easting = (cMapInfo.TLEasting + e.X * scale * Math.Abs(cMapInfo.ResX))
                        GpsDataReceived.northing = (cMapInfo.TLNorthing - e.Y * scale * cMapInfo.ResY)
                        GpsDataReceived.easting = GpsDataReceived.easting - (GpsDataReceived.dX)
                        GpsDataReceived.northing = GpsDataReceived.northing - (GpsDataReceived.dY)
                        SelreliaSetSetupInfo(GpsDataReceived)
                        SelreliaUTMToLatLon()
                    Else
                        MessageBox.Show("GPS Not Initialized")
                        Exit Sub
                    End If
                    ' Reads back the data info after SelreliaUTMToLatLon, before anything is
                    ' drawn.
                    SelreliaGetDataInfo(GpsDataReceived)
                    Dim orangePen As New Pen(Color.Orange)
                    ' The copy of MAP is taken before the course line is drawn, so answering No
                    ' can paint the untouched map back over it.
                    Dim bitm As New Bitmap(MAP)
                    ' Draws the course from the clicked point to the current-fix pixel. A second
                    ' line shifted one pixel down-right doubles its width.
                    Mapgrf.DrawLine(orangePen, e.X, e.Y, INT1, INT2)
                    Mapgrf.DrawLine(orangePen, e.X + 1, e.Y + 1, INT1 + 1, INT2 + 1)
                    PictureBoxMap.Invalidate()
                    Application.DoEvents()
                    Dim response As DialogResult
                    response = MessageBox.Show("Keep this course?", _
                    "Course", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)
                    ' The dialog blocks until answered. DoEvents before it makes sure the drawn
                    ' line is visible when the question appears.
                    If response = DialogResult.No Then
                        Mapgrf.DrawImage(bitm, 0, 0)
                        PictureBoxMap.Invalidate()
                        Application.DoEvents()
                        ' On No, the course start is overwritten with 500 and pushed back through
                        ' SelreliaSetSetupInfo.
                        GpsDataReceived.lat1 = 500
                        GpsDataReceived.lon1 = 500
                        SelreliaSetSetupInfo(GpsDataReceived)
                    End If
                    ' Both the pen and the map copy are disposed on every path that reaches this
                    ' point, whether the course was kept or not.
                    orangePen.Dispose()
                    bitm.Dispose()
                End If
            Else : MessageBox.Show("GPS Not Initialized")
            End If

        End If
    End Sub


    ''' <summary>
    ''' Shows the map coordinates under the pointer in the title while map navigation is on and the
    ''' measure timer is stopped. It writes them into GpsDataReceived.easting/northing, so those
    ''' shared fields hold the pointer position until something else updates them. Example:
    ''' TLEasting 500000, x 100, scale 2 and ResX 0.5 give easting 500100.00.
    ''' </summary>
    Private Sub PictureBoxMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxMap.MouseMove
        If TimerMeasur.Enabled = True Then
            'do nothing if measuring
        Else
            If CheckBoxMapNav.CheckState = CheckState.Unchecked Then
                Exit Sub
            Else

                Dim tx As String
                Dim ty As String
                Dim x As Integer
                Dim y As Integer
                x = e.X
                y = e.Y
                ' The pixel under the stylus becomes map coordinates, times the display scale,
                ' x growing eastward as on the drawn map.
                GpsDataReceived.easting = (cMapInfo.TLEasting + x * scale * Math.Abs(cMapInfo.ResX))
                GpsDataReceived.northing = (cMapInfo.TLNorthing - y * scale * cMapInfo.ResY)

                ' The "#.00" format keeps two decimals. A value below 1 has no leading zero, so
                ' 0.5 becomes ".50".
                tx = Format(GpsDataReceived.easting, "#.00")
                ty = Format(GpsDataReceived.northing, "#.00")
                Me.Text = "Easting: " & tx & "     Northing: " & ty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from MeasurNumeric when map navigation is on. It returns at once while easting is
    ''' still 0, which is the default Nothing for a number. Otherwise it hides all arrows and
    ''' markers, plots the current position, then shows exactly one steering arrow, and the arrived
    ''' marker when it applies.
    ''' </summary>
    Private Sub TimerMapNavSub()
        Dim rect As New Rectangle
        If GpsDataReceived.easting = Nothing Then Exit Sub
        pbTurnRight.Hide()
        pbStraightUp.Hide()
        pbArrived.Hide()
        pbTurnLeft.Hide()
        pbReversed.Hide()
        pbHankR.Hide()
        pbHank2.Hide()
        pbHank3.Hide()


        Dim INT1 As Integer
        Dim INT2 As Integer

        ' Uses the same pixel conversion as the right-click course code, so the plotted dot and
        ' the course line line up.
        INT1 = (cMapInfo.TLEasting - GpsDataReceived.easting) / cMapInfo.ResX
        INT2 = (cMapInfo.TLNorthing - GpsDataReceived.northing) / cMapInfo.ResY
        INT1 = INT1 / scale
        INT2 = INT2 / scale
        If INT1 < 0 Then INT1 = INT1 * -1
        If INT2 < 0 Then INT2 = INT2 * -1
        ' Only an 8x8 rectangle centred on the dot is invalidated. This keeps the repaint small
        ' instead of redrawing the whole map on every fix.
        rect.X = INT1 - 4
        rect.Height = 8
        rect.Width = 8
        rect.Y = INT2 - 4
        Mapgrf.DrawEllipse(myPen6, INT1 - 1, INT2 - 1, 2, 2)
        Mapgrf.DrawEllipse(myPen6, INT1, INT2, 1, 1)
        PictureBoxMap.Invalidate(rect)

        ' At most one of the three markers is shown, chosen by Nform's radio buttons. It is offset
        ' 5 pixels up and left of the dot.
        If Nform.RadioButton1.Checked Then
            pbHankR.Location = New Point(INT1 - 5, INT2 - 5)
            pbHankR.Show()
        ElseIf Nform.RadioButton2.Checked Then
            pbHank2.Location = New Point(INT1 - 5, INT2 - 5)
            pbHank2.Show()
        ElseIf Nform.RadioButton3.Checked Then
            pbHank3.Location = New Point(INT1 - 5, INT2 - 5)
            pbHank3.Show()
        End If


        ' A DistanceLeft below -0.5 means the course end has been passed, so only the reversed
        ' arrow shows. For example, -0.7 shows reversed without the arrived marker, because the
        ' arrived test is in the other branch.
        If GpsDataReceived.DistanceLeft < -0.5 Then
            pbArrived.Hide()
            pbTurnRight.Hide()
            pbTurnLeft.Hide()
            pbReversed.Show()
        Else
            lblOffCourse.Text = GpsDataReceived.OffTrack.ToString
            ' OffTrack is compared with NAVTHRESHOLD on both sides. With a threshold of 2, -3
            ' shows turn right, 3 shows turn left, and anything from -2 to 2 shows straight.
            If GpsDataReceived.OffTrack < -1 * (NAVTHRESHOLD) Then
                pbTurnRight.Show()
            ElseIf GpsDataReceived.OffTrack > NAVTHRESHOLD Then
                pbTurnLeft.Show()
            Else
                pbStraightUp.Show()
            End If
            ' The arrived marker is added on top of the steering arrow when DistanceLeft is
            ' strictly between -1 and 1, for example 0.8, and only while not reversed.
            If GpsDataReceived.DistanceLeft > -1 And GpsDataReceived.DistanceLeft < 1 Then
                pbArrived.Show()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Refreshes the numeric readout after each measurement and always returns True. With NavONLY
    ''' checked it only runs the map navigation step and returns before any labels change. The
    ''' checked sensor-count radio button decides how many H values and gradients are shown.
    ''' </summary>
    Public Function MeasurNumeric() As Boolean
        Dim Gradient As Double
        If CheckBoxMapNav.Checked Then
            TimerMapNavSub()
        End If
        If Nform.CheckBoxNavONLY.CheckState = CheckState.Checked Then
            Return True
        End If
        ' With RadioButton1 only H1 and its noise are shown. The second-sensor labels and both
        ' captions are hidden.
        If RadioButton1.Checked Then
            lblNoise1.Text = Format(Noise, "###0.00")
            lblNumH1.Text = h1
            lblNumH2.Text = ""
            lblNumH2.Visible = False
            lblGrad12.Visible = False
            Label24.Visible = False
            Label26.Visible = False
        End If

        ' The previous noise text moves to lblNoise2 before the new noise is written, so the two
        ' labels hold the latest and prior readings. The gradient is H2 minus H1. For example, h1
        ' 100.5 and h2 102 give 1.50.
        If RadioButton2.Checked Then
            lblNoise2.Text = lblNoise1.Text
            lblNoise1.Text = Format(Noise, "###0.00")
            lblNumH1.Text = h1
            lblNumH2.Text = h2
            Gradient = Convert.ToDouble(h2) - Convert.ToDouble(h1)
            lblGrad12.Text = Format(Gradient, "####0.00")
            lblNumH2.Visible = True
            lblGrad12.Visible = True
        End If

        ' Three-sensor mode fills H3 and blanks H4 but computes only the H2-H1 gradient.
        If RadioButton3.Checked Then
            lblNoise2.Text = lblNoise1.Text
            lblNoise1.Text = Format(Noise, "###0.00")
            lblNumH1.Text = h1
            lblNumH2.Text = h2
            lblNumH3.Text = h3
            lblNumH4.Text = ""
            Gradient = Convert.ToDouble(h2) - Convert.ToDouble(h1)
            lblGrad12.Text = Format(Gradient, "####0.00")
        End If
        ' Four-sensor mode adds a second gradient, H4 minus H3, in lblGrad34.
        If RadioButton4.Checked Then
            lblNoise2.Text = lblNoise1.Text
            lblNoise1.Text = Format(Noise, "###0.00")
            lblNumH1.Text = h1
            lblNumH2.Text = h2
            lblNumH3.Text = h3
            lblNumH4.Text = h4
            Gradient = Convert.ToDouble(h2) - Convert.ToDouble(h1)
            lblGrad12.Text = Format(Gradient, "####0.00")
            Gradient = Convert.ToDouble(h4) - Convert.ToDouble(h3)
            lblGrad34.Text = Format(Gradient, "####0.00")
        End If


        ' Copies the current values to the old-values panel so they stay visible when the live
        ' panel is hidden.
        lblOldNoise1.Text = lblNoise1.Text
        lblOldNumH1.Text = lblNumH1.Text
        lblOldNumH2.Text = lblNumH2.Text
        lblOldGrad12.Text = lblGrad12.Text

        ' The trace is updated only while the live sensor panel is on screen.
        If PanelNumSensor1And2.Visible = True Then
            TraceMag()
        End If

        Return True


    End Function
    ''' <summary>
    ''' Each repaint draws the cached bitmap field, so drawing done into that bitmap survives the
    ''' panel being covered or invalidated.
    ''' </summary>
    Private Sub PanelGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelGraph.Paint
        e.Graphics.DrawImage(bitmap, 0, 0)

    End Sub
    ''' <summary>
    ''' Runs on every tab switch. It turns off the GPS and info timers, the waypoint mode and key
    ''' use. While a measurement runs, it locks every tab except the one at TabPage4, which is also
    ''' locked in NavONLY mode, and clears the trace panel so tracing restarts at x 0. It then hides
    ''' all steering arrows and sets per-tab key hints, focus and panels.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        BtnWpMode.Text = "WpModeOFF"
        TimerGPS.Enabled = False
        TimerInfo.Enabled = False
        CheckBoxUseKeys.CheckState = CheckState.Unchecked
        If GpsDataReceived.MeasureThreadAlive = 1 Then
            If Nform.CheckBoxNavONLY.Checked = True Then
                TabPage4.Enabled = False
            Else
                TabPage4.Enabled = True
            End If
            TabPage1.Enabled = False
            TabPage2.Enabled = False
            TabPage5.Enabled = False
            TabPage6.Enabled = False
            grfTrace.FillRectangle(Brushes.Cyan, 0, 0, PanelTrace.Size.Width, PanelTrace.Size.Height)
            F1xstart = 0
            PanelTrace.Invalidate()
        Else
            TabPage1.Enabled = True
            TabPage2.Enabled = True
            TabPage4.Enabled = True
            TabPage5.Enabled = True
            TabPage6.Enabled = True
        End If

        pbTurnRight.Hide()
        pbStraightUp.Hide()
        pbArrived.Hide()
        pbTurnLeft.Hide()
        pbReversed.Hide()
        pbTurnRightg.Hide()
        pbStraightUpg.Hide()
        pbArrivedg.Hide()
        pbTurnLeftg.Hide()
        pbReversedg.Hide()
        ProgressBarContrast.Visible = False
        ProgressBarBL.Visible = False
        PictureBox1.Visible = True
        ' This is the default title. The tab-specific blocks below overwrite it, except tab 5
        ' during a measurement, which leaves before setting its own.
        Me.Text = "ENVI CS                                              F1: TAB    F4: BACKUP    F6:MEASURE(->ON)"
        If TabControl1.SelectedIndex = 0 Then
            Me.Text = "ENVI CS                            F1: TAB    F2:ResetMAG    F4: BACKUP    F6:MEASURE(->ON)"
            btnExit.Focus()
            ' A blank satellite box is skipped, because Convert.ToInt32 would throw on it. When
            ' the value is exactly 99, PictureBox2 replaces PictureBox1.
            If txtBoxSat.Text = Nothing Then
            ElseIf Convert.ToInt32(txtBoxSat.Text) = 99 Then
                PictureBox1.Visible = False
                PictureBox2.Visible = True
            End If
        End If
        If TabControl1.SelectedIndex = 1 Then
            ComboBoxMode.Focus()
            Me.Text = "ENVI CS           F1:TAB   F2:InitMag   F3:OpenFile   F4:Backup   F5:SaveSF   F6:MEASURE(->ON)"
        End If

        ' On the map tab, the no-file picture shows while DataStoragePath is empty. Map navigation
        ' is switched off whenever GPS is not in use.
        If TabControl1.SelectedIndex = 2 Then
            btnEnterNotes.Focus()
            If DataStoragePath = Nothing Then
                PictureBoxNoFile.Visible = True
            Else
                PictureBoxNoFile.Visible = False
            End If
            If CheckBoxUsingGPS.CheckState = CheckState.Unchecked Then
                CheckBoxMapNav.CheckState = CheckState.Unchecked
            End If
            If CheckBoxMapNav.CheckState = CheckState.Unchecked Then
                btnFileMeasureMap.Enabled = False
                btnFileMeasureMap.Visible = False
                btnNavThreshold.Enabled = False
                btnNavThreshold.Visible = False
                PanelOldNumSensor1And2.Show()
                lblOffCourse.Visible = False
                BtnWpMode.Hide()
                Me.Text = "ENVI CS                                       F1:TAB   F2:NOTE    F4:BACKUP   F6:MEASURE(->ON)"
            Else
                Me.Text = "ENVI CS          F1:TAB   F2:NOTE   F3:NAVSET   F4:BACKUP   F5:Wp(->ON)   F6:MEASURE(->ON)"
                PanelOldNumSensor1And2.Hide()
                lblOffCourse.Visible = True
            End If
            Label30.Text = "Line/X:"
            Label31.Text = "Station/Y:"
            ' Caption labels follow ComboBoxGPSCOO: index 0 gives latitude/longitude, index 1
            ' gives easting/northing, and other indexes keep the Line/Station text. Without GPS
            ' the trace and live panels are hidden.
            If CheckBoxUsingGPS.CheckState = CheckState.Checked Then
                If ComboBoxGPSCOO.SelectedIndex = 0 Then
                    Label30.Text = "Latitude:"
                    Label31.Text = "Longitude:"
                ElseIf ComboBoxGPSCOO.SelectedIndex = 1 Then
                    Label30.Text = "Easting:"
                    Label31.Text = "Northing:"
                End If
            Else
                PanelTrace.Hide()
                PanelNumSensor1And2.Hide()
            End If
            ' The sensor 3-4 panel is enabled and shown only in three- or four-sensor mode.
            If RadioButton1.Checked Or RadioButton2.Checked Then
                PanelNumSensor3And4.Enabled = False
                PanelNumSensor3And4.Visible = False
            Else
                PanelNumSensor3And4.Enabled = True
                PanelNumSensor3And4.Visible = True
            End If
        End If
        ' Rebuilds the graph choices for the current sensor count, so the list size changes
        ' between modes. For example, one sensor gives one item and four sensors give seven.
        If TabControl1.SelectedIndex = 3 Then
            ComboBoxGraphData.Items.Clear()
            If RadioButton1.Checked Then
                ComboBoxGraphData.Items.Add("H1")
                PanelGrfSensor3And4.Visible = False
            ElseIf RadioButton2.Checked Then
                ComboBoxGraphData.Items.Add("H1")
                ComboBoxGraphData.Items.Add("H2")
                ComboBoxGraphData.Items.Add("H1-H2")
                ComboBoxGraphData.Items.Add("H1,H2")
                PanelGrfSensor3And4.Visible = False
            ElseIf RadioButton3.Checked Then
                ComboBoxGraphData.Items.Add("H1")
                ComboBoxGraphData.Items.Add("H2")
                ComboBoxGraphData.Items.Add("H3")
                ComboBoxGraphData.Items.Add("H2-H1")
                ComboBoxGraphData.Items.Add("H1,H2,H3")
            ElseIf RadioButton4.Checked Then
                ComboBoxGraphData.Items.Add("H1")
                ComboBoxGraphData.Items.Add("H2")
                ComboBoxGraphData.Items.Add("H3")
                ComboBoxGraphData.Items.Add("H4")
                ComboBoxGraphData.Items.Add("H2-H1")
                ComboBoxGraphData.Items.Add("H3-H4")
                ComboBoxGraphData.Items.Add("H1,H2,H3,H4")
            End If
            If GraphDataIndex = Nothing Then
                GraphDataIndex = 0
            End If
            ' SelectedIndex reports -1 when nothing is selected, and the graph data handler stores
            ' that, so -1 is reset here. The stored index must also still fit the new list, because
            ' it is kept across mode changes.
            If GraphDataIndex < 0 Or GraphDataIndex >= ComboBoxGraphData.Items.Count Then
                GraphDataIndex = 0
            End If
            ComboBoxGraphData.SelectedIndex = GraphDataIndex
            Call ClearGraph()
        End If
        If TabControl1.SelectedIndex = 4 Then
            Me.Text = "ENVI CS          F1:TAB   F2:InitGPS   F3:SyncGPS   F4:BACKUP  F5:MarkGrid   F6:MEASURE(->ON)"
            btnStartGPS.Focus()
            ' The PPS handler runs only when no measurement is running, GPSRunning is nonzero and
            ' the port is open. Invoke runs it on the form's thread.
            If GpsDataReceived.MeasureThreadAlive = 1 Or GPSRunning = 0 Then
            ElseIf GPSComm.PortOpen = True Then
                btnPPS.Invoke(New EventHandler(AddressOf btnPPS_Click))
            End If
        End If
        If TabControl1.SelectedIndex = 5 Then
            If GpsDataReceived.MeasureThreadAlive = 1 Then
                Exit Sub
            End If
            Me.Text = "ENVI CS                   F1:TAB   F2:RecallGrp   F3:RecallTxt   F4:BACKUP   F6:MEASURE(->ON)"
            ' Free memory is 60000000 minus DirSize, shown as a percentage cut to its first four
            ' characters. For example, DirSize 33000000 leaves 27000000, which is 45 and shows
            ' "45%". 45.678 would show "45.6%".
            GpsDataReceived.FreeMemory = 60000000 - DirSize()
            Dim Comp As Integer
            Dim tookpercent As Double
            tookpercent = 100 * (GpsDataReceived.FreeMemory / 60000000)
            lblMemFreeDram.Text = Mid(tookpercent.ToString, 1, 4) & "%"
            ' The storage-card figure is shown as the integer that SelreliaStorageCardInfo
            ' returns, followed by a percent sign.
            Comp = SelreliaStorageCardInfo()
            lblMemFreeCF.Text = Comp.ToString & "%"
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen graph index for reuse on the next visit to the graph tab and clears the
    ''' graph so it restarts with the new data choice.
    ''' </summary>
    Private Sub ComboBoxGraphData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxGraphData.SelectedIndexChanged

        GraphDataIndex = ComboBoxGraphData.SelectedIndex
        Call ClearGraph()

    End Sub
End Class
