' Form1 handles shutdown, note logging, a scrolling trace display, contrast and layout toggles,
' on-screen keyboard focus cues and erasing stored data files. Closing the form, including through
' btnExit, runs Form1_Closing, which disposes Nform, closes the three serial ports that are open
' and clears ApplicationON. TraceMag draws one segment per call through grfTrace. The height of
' each point comes from GetFractionTrace, using the divisor in TraceScaleArr that PanelTrace_Click
' cycles through. PanelTrace_Paint copies TraceBitmap onto the panel when TraceMag invalidates it.
' The toggle field is shared by PanelGraph_MouseDown and Move_Numeric_Bar, so each one flips the
' state the other reads next.
Imports CesiumMag.Module2
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' VARIABLES DECLARATION

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Nform is disposed before the ports are closed, on every close path, since btnExit_Click
        ' also ends in Me.Close, which raises this event.
        Nform.Dispose()

        ' Each port is closed only when it reports open, so a port that was never opened is left
        ' alone.
        If GPSComm.PortOpen Then
            GPSComm.PortOpen = False
        End If
        If NewComm1.PortOpen Then
            NewComm1.PortOpen = False
        End If
        If NewComm3.PortOpen Then
            NewComm3.PortOpen = False
        End If

        ' ApplicationON is reset only after all three ports have been shut.
        ApplicationON = 0

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Dim response As DialogResult

        ' Button2 (No) is the default, so pressing Enter on the prompt keeps the application
        ' running.
        response = MessageBox.Show("Exit Application?", "EXIT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If response = DialogResult.No Then Exit Sub
        Me.Close()

    End Sub


    ''' <summary>
    ''' A left click alternates between showing and hiding the graph panels. Because toggle is
    ''' shared with Move_Numeric_Bar, a click here changes which branch that method takes next.
    ''' </summary>
    Private Sub PanelGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelGraph.MouseDown

        If e.Button = MouseButtons.Left Then
            If toggle Then
                PanelGrfSensor1And2.Show()
                ' The sensor 3/4 panel is shown only when RadioButton3 or RadioButton4 is checked,
                ' but the hide branch hides it regardless.
                If RadioButton3.Checked Or RadioButton4.Checked Then
                    PanelGrfSensor3And4.Show()
                End If
                toggle = False
            Else
                PanelGrfSensor1And2.Hide()
                PanelGrfSensor3And4.Hide()
                toggle = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Form painting is suppressed for as long as splash is not Nothing, so nothing is drawn over
    ''' the splash screen.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        If Not splash Is Nothing Then
            Exit Sub
        Else
            MyBase.OnPaint(e)
        End If

    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not splash Is Nothing Then
            Exit Sub
        Else
            MyBase.OnPaintBackground(e)
        End If

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown


        ' A right click raises Contrast by 5 until it equals 250. For example, 245 becomes 250,
        ' and later right clicks exit early without touching the progress bar.
        If e.Button = MouseButtons.Right Then
            If Contrast = 250 Then
                Exit Sub
            Else
                Contrast = Contrast + 5
            End If
        End If
        ' A left click lowers Contrast by 5 unless it is already 20 or less, so 25 becomes 20 and
        ' then stops. Any other mouse button skips both checks and only shows the bar.
        If e.Button = MouseButtons.Left Then
            If Contrast <= 20 Then
                Exit Sub
            Else
                Contrast = Contrast - 5
            End If
        End If

        ProgressBarContrast.Visible = True
        ' Setting Value throws if Contrast lies outside the progress bar's Minimum..Maximum range.
        ProgressBarContrast.Value = Contrast

    End Sub

    Private Sub TimerInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerInfo.Tick

    End Sub


    Private Sub CBAutoDataBackup_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBAutoDataBackup.CheckStateChanged


    End Sub

    ''' <summary>
    ''' The handler is attached to both CheckStateChanged and CheckedChanged, so one click can run
    ''' it twice. That is harmless because it only sets the caption and the enabled state.
    ''' </summary>
    Private Sub CheckBoxExtGPS_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxExtGPS.CheckStateChanged, CheckBoxExtGPS.CheckedChanged

        If CheckBoxExtGPS.CheckState = CheckState.Checked Then
            Me.Text = "Using External GPS"
            ComboBoxExtBaud.Enabled = True
        Else
            Me.Text = "Using Internal GPS"
            ComboBoxExtBaud.Enabled = False
        End If

    End Sub

    Private Sub btnEnterNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterNotes.Click

        ' The note panel opens only while tab index 2 is selected; on any other tab the button
        ' does nothing.
        If TabControl1.SelectedIndex = 2 Then
            PanelNoteEntry.Visible = True
            txtNote.Focus()
        Else

        End If
    End Sub

    Private Sub btnRecordNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecordNote.Click

        ' The panel is hidden first, so it closes even when no note is written.
        PanelNoteEntry.Visible = False

        ' In VB a string compared with Nothing is also equal when it is empty, so both an unset
        ' path and an empty path are refused.
        If DataStoragePath = Nothing Then
            MessageBox.Show("Data File NOT opened")
            Exit Sub
        End If

        ' A note is written only when no handle is held (hFileOpen = 0). If a handle is already
        ' open, the note text is not recorded.
        If hFileOpen = 0 Then
            hFileOpen = Module2.SelreliaOpenFile(DataStoragePath)
            ' FileString is called while hFileOpen holds the handle just opened. The "// NOTE:"
            ' prefix marks the line as a note in the data file.
            FileString("// NOTE:" + txtNote.Text)
            If hFileOpen <> 0 Then Module2.SelreliaCloseFile(hFileOpen)
            ' The handle is reset to 0 whether or not the open succeeded, so the next note can try
            ' again.
            hFileOpen = 0
        End If
    End Sub

    Private Sub btnCancelNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelNote.Click

        PanelNoteEntry.Visible = False

    End Sub

    Private Sub ComboBoxNoteDefs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNoteDefs.SelectedIndexChanged
        ' Choosing a predefined note copies its text into txtNote, where it can still be edited
        ' before recording.
        txtNote.Text = ComboBoxNoteDefs.Text
    End Sub

    Private Sub btnUserGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserGuide.Click

        ' Each click creates a new modeless guide window; earlier ones stay open.
        Dim u2 As New FormUserGuide
        u2.Show()

    End Sub

    ''' <summary>
    ''' TraceMag returns False without drawing while Nform's trace checkbox is off. Otherwise each
    ''' call moves one pixel right and draws a line from the previous point. For example, a fraction
    ''' of 0.34 on a panel 100 pixels high gives y = 34, measured down from the top edge.
    ''' </summary>
    Public Function TraceMag() As Boolean

        Dim Rectangle1 As New Rectangle

        If Nform.CheckBoxTrace.Checked = False Then Return False

        F1xend = F1xstart + 1
        F1yend = GetFractionTrace(Convert.ToDouble(h1)) * PanelTrace.Size.Height

        grfTrace.DrawLine(myPen3, F1xstart, F1ystart, F1xend, F1yend)

        ' Only a 2-pixel column ending at the new x is invalidated, so a repaint copies just the
        ' fresh segment. X is clamped to 0 so the rectangle never starts left of the panel.
        Rectangle1.Y = 0
        Rectangle1.Height = PanelTrace.Size.Height - 1
        Rectangle1.X = F1xend - 2
        Rectangle1.Width = 2
        If Rectangle1.X < 0 Then Rectangle1.X = 0
        PanelTrace.Invalidate(Rectangle1)

        ' The new endpoint becomes the start of the next segment, which keeps the trace
        ' continuous.
        F1xstart = F1xend
        F1ystart = F1yend

        ' When x passes the panel width, the surface is filled cyan, x restarts at 0 and the whole
        ' panel is repainted. F1ystart is kept, so the first segment after the wrap starts from
        ' the last height.
        If F1xend > PanelTrace.Size.Width Then
            grfTrace.FillRectangle(Brushes.Cyan, 0, 0, PanelTrace.Size.Width, PanelTrace.Size.Height)
            F1xstart = 0
            PanelTrace.Invalidate()
        End If
        Return True
    End Function

    Private Sub PanelTrace_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTrace.Paint
        ' The whole TraceBitmap is drawn at the origin. The invalidated rectangle from TraceMag
        ' limits what actually reaches the screen.
        e.Graphics.DrawImage(TraceBitmap, 0, 0)
    End Sub


    Private Sub PanelTrace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PanelTrace.Click
        ' TraceScale cycles 0,1,2,3,4,5,0, so TraceScaleArr needs at least six entries. The new
        ' divisor affects only later TraceMag calls; lines already drawn stay as they are.
        If TraceScale = 5 Then
            TraceScale = 0
        Else
            TraceScale = TraceScale + 1
        End If
        lblTraceScl.Text = TraceScaleArr(TraceScale).ToString
        lblTraceScl.Show()
    End Sub

    ''' <summary>
    ''' GetFractionTrace divides by the current scale and keeps only the fractional part, so the
    ''' result is in [0,1) and the trace folds over every divisor's worth of input. With a divisor
    ''' of 100, 1234 gives 12.34, which yields 0.34. Int floors, so -125 gives -1.25 - (-2) = 0.75.
    ''' </summary>
    Public Function GetFractionTrace(ByVal num As Double) As Double

        Dim ScaledValue As Double
        ScaledValue = num / TraceScaleArr(TraceScale)
        GetFractionTrace = ScaledValue - Int(ScaledValue)

    End Function


    ''' <summary>
    ''' Each text box follows the same pattern. On focus it enables the soft keyboard InputPanel1,
    ''' turns yellow and calls SelreliaSetCursor with the fixed point (620, 350).
    ''' </summary>
    Private Sub tboxField_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxField.GotFocus
        InputPanel1.Enabled = True
        tboxField.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)

    End Sub

    ''' <summary>
    ''' On losing focus the keyboard is disabled and the box turns white. When focus moves between
    ''' two boxes, the GotFocus of the new box runs after this and enables the keyboard again.
    ''' </summary>
    Private Sub tboxField_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxField.LostFocus
        InputPanel1.Enabled = False
        tboxField.BackColor = Color.White
    End Sub

    Private Sub tboxBaseField_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxBaseField.GotFocus
        InputPanel1.Enabled = True
        tboxBaseField.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxBaseField_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxBaseField.LostFocus
        InputPanel1.Enabled = False
        tboxBaseField.BackColor = Color.White
    End Sub

    Private Sub tboxCycleTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxCycleTime.GotFocus
        InputPanel1.Enabled = True
        tboxCycleTime.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxCycleTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxCycleTime.LostFocus
        InputPanel1.Enabled = False
        tboxCycleTime.BackColor = Color.White
    End Sub

    Private Sub tboxLine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxLine.GotFocus
        InputPanel1.Enabled = True
        tboxLine.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxLine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxLine.LostFocus
        InputPanel1.Enabled = False
        tboxLine.BackColor = Color.White
    End Sub

    Private Sub tboxLineInc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxLineInc.GotFocus
        InputPanel1.Enabled = True
        tboxLineInc.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxLineInc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxLineInc.LostFocus
        InputPanel1.Enabled = False
        tboxLineInc.BackColor = Color.White
    End Sub

    Private Sub tboxStation_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxStation.GotFocus
        InputPanel1.Enabled = True
        tboxStation.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxStation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxStation.LostFocus
        InputPanel1.Enabled = False
        tboxStation.BackColor = Color.White
    End Sub

    Private Sub tboxStationInc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxStationInc.GotFocus
        InputPanel1.Enabled = True
        tboxStationInc.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub tboxStationInc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxStationInc.LostFocus
        InputPanel1.Enabled = False
        tboxStationInc.BackColor = Color.White
    End Sub

    Private Sub txtAltitude_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltitude.GotFocus
        InputPanel1.Enabled = True
        txtAltitude.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtAltitude_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltitude.LostFocus
        InputPanel1.Enabled = False
        txtAltitude.BackColor = Color.White
    End Sub

    Private Sub txtGPSOffset_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPSOffset.GotFocus
        InputPanel1.Enabled = True
        txtGPSOffset.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtGPSOffset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPSOffset.LostFocus
        InputPanel1.Enabled = False
        txtGPSOffset.BackColor = Color.White
    End Sub

    Private Sub txtOperatorName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperatorName.GotFocus
        InputPanel1.Enabled = True
        txtOperatorName.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtOperatorName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperatorName.LostFocus
        InputPanel1.Enabled = False
        txtOperatorName.BackColor = Color.White
    End Sub

    Private Sub txtPitch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.GotFocus
        InputPanel1.Enabled = True
        txtPitch.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtPitch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.LostFocus
        InputPanel1.Enabled = False
        txtPitch.BackColor = Color.White
    End Sub

    Private Sub txtSurvayName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSurvayName.GotFocus
        InputPanel1.Enabled = True
        txtSurvayName.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtSurvayName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSurvayName.LostFocus
        InputPanel1.Enabled = False
        txtSurvayName.BackColor = Color.White
    End Sub

    Private Sub txtLongitude_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongitude.GotFocus
        InputPanel1.Enabled = True
        txtLongitude.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtLongitude_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongitude.LostFocus
        InputPanel1.Enabled = False
        txtLongitude.BackColor = Color.White
    End Sub

    Private Sub txtLatitude_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLatitude.GotFocus
        InputPanel1.Enabled = True
        txtLatitude.BackColor = Color.Yellow
        SelreliaSetCursor(620, 350)
    End Sub

    Private Sub txtLatitude_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLatitude.LostFocus
        InputPanel1.Enabled = False
        txtLatitude.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' The handler has no Handles clause, so it runs only when attached with AddHandler. It moves
    ''' focus to ComboBoxMode.
    ''' </summary>
    Private Sub CheckBoxUseKeys_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ComboBoxMode.Focus()
    End Sub

    ' The two fonts the buttons below swap on focus, made once rather than at every change.
    Dim FocusedButtonFont As New Font("Tahoma", 9, System.Drawing.FontStyle.Underline)
    Dim ButtonFont As New Font("Tahoma", 9, System.Drawing.FontStyle.Bold)

    ''' <summary>
    ''' All six buttons below share these two Font instances and swap them on GotFocus/LostFocus.
    ''' The underlined font marks the focused button, and the bold font restores the normal look.
    ''' </summary>
    Private Sub btnInitMag_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitMag.GotFocus
        btnInitMag.Font = FocusedButtonFont
    End Sub

    Private Sub btnInitMag_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitMag.LostFocus
        btnInitMag.Font = ButtonFont
    End Sub

    Private Sub btnOpenDataFile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDataFile.GotFocus
        btnOpenDataFile.Font = FocusedButtonFont
    End Sub

    Private Sub btnOpenDataFile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenDataFile.LostFocus
        btnOpenDataFile.Font = ButtonFont
    End Sub

    Private Sub btnSaveNewSetup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNewSetup.GotFocus
        btnSaveNewSetup.Font = FocusedButtonFont
    End Sub

    Private Sub btnSaveNewSetup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNewSetup.LostFocus
        btnSaveNewSetup.Font = ButtonFont
    End Sub

    Private Sub btnOpenMapFile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMapFile.GotFocus
        btnOpenMapFile.Font = FocusedButtonFont
    End Sub

    Private Sub btnOpenMapFile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMapFile.LostFocus
        btnOpenMapFile.Font = ButtonFont
    End Sub

    Private Sub btnOpenMapInfo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMapInfo.GotFocus
        btnOpenMapInfo.Font = FocusedButtonFont
    End Sub

    Private Sub btnOpenMapInfo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMapInfo.LostFocus
        btnOpenMapInfo.Font = ButtonFont
    End Sub

    Private Sub btnOpenWpFile_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenWpFile.GotFocus
        btnOpenWpFile.Font = FocusedButtonFont
    End Sub

    Private Sub btnOpenWpFile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenWpFile.LostFocus
        btnOpenWpFile.Font = ButtonFont
    End Sub

    ''' <summary>
    ''' Move_Numeric_Bar has no Handles clause and relies on AddHandler. It flips the numeric panel
    ''' and trace between an upper layout (y 100/60) and a lower one (y 350/310), keeping the trace
    ''' 40 pixels above the numbers in both.
    ''' </summary>
    Public Sub Move_Numeric_Bar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If toggle Then

            PanelNumSensor1And2.Location = New Point(16, 100)
            PanelNumSensor1And2.Show()
            PanelTrace.Location = New Point(16, 60)
            ' The trace panel is shown only when Nform's trace checkbox is on, and neither branch
            ' hides it.
            If Nform.CheckBoxTrace.Checked Then PanelTrace.Show()
            ' The sensor 3/4 panel is shown in the upper layout only, and the lower branch leaves
            ' its visibility unchanged.
            If RadioButton3.Checked Or RadioButton4.Checked Then
                PanelNumSensor3And4.Show()
            End If
            toggle = False
        Else

            PanelNumSensor1And2.Location = New Point(16, 350)
            PanelNumSensor1And2.Show()

            PanelTrace.Location = New Point(16, 310)
            If Nform.CheckBoxTrace.Checked Then PanelTrace.Show()

            toggle = True
        End If

    End Sub

    Private Sub BtnWpMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWpMode.Click

        ' Clicks are ignored when map navigation is checked and tab 2 is not selected. With map
        ' navigation unchecked, the mode flips on any tab.
        If TabControl1.SelectedIndex <> 2 And CheckBoxMapNav.CheckState = CheckState.Checked Then Exit Sub
        ' The button text itself holds the waypoint mode. Any text other than "WpModeON",
        ' including the first one shown, switches it to "WpModeON".
        If BtnWpMode.Text = "WpModeON" Then
            BtnWpMode.Text = "WpModeOFF"
        Else
            BtnWpMode.Text = "WpModeON"
        End If

    End Sub

    ''' <summary>
    ''' ToggleWp repeats BtnWpMode_Click's logic and has no Handles clause, so it runs only when
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub ToggleWp(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TabControl1.SelectedIndex <> 2 And CheckBoxMapNav.CheckState = CheckState.Checked Then Exit Sub
        If BtnWpMode.Text = "WpModeON" Then
            BtnWpMode.Text = "WpModeOFF"
        Else
            BtnWpMode.Text = "WpModeON"
        End If
    End Sub

    Private Sub btnEraseCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEraseCF.Click

        ' The file list is read before the user confirms. Directory.GetFiles returns only files
        ' directly in the folder, so subfolders and their contents survive, and it throws if the
        ' folder does not exist.
        Dim localFiles() As String = Directory.GetFiles("\DiskOnChip\DataBackup")
        Dim response As DialogResult

        response = MessageBox.Show("This Function will erase all  \DiskOnChip\DataBackup  content,Please MAKE SURE you have secured a copy of this data ", _
                                   "DiskOnChip Data files Erase", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If response = DialogResult.No Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        For Each item1 As String In localFiles
            File.Delete(item1)
            ' DoEvents between deletions lets the wait cursor and the UI update during a long
            ' erase.
            Application.DoEvents()
        Next

        ' After the erase, the free-space label is refreshed from SelreliaStorageCardInfo as a
        ' percentage.
        lblMemFreeCF.Text = SelreliaStorageCardInfo().ToString & "%"

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnEraseDram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEraseDram.Click

        Dim localFiles() As String = Directory.GetFiles("\TempMag Data")
        Dim response As DialogResult

        response = MessageBox.Show("This Function will erase all  \TempMag Data  content,Please MAKE SURE you have secured a backup  of this data ", _
                                   "Temp. DRAM Data files Erase", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If response = DialogResult.No Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        For Each item1 As String In localFiles
            File.Delete(item1)
            Application.DoEvents()
        Next
        ' Free space is counted against a fixed budget of 60,000,000 bytes minus what DirSize
        ' reports. For example, 15,000,000 bytes of files leave 45,000,000, which is 75 percent.
        GpsDataReceived.FreeMemory = 60000000& - DirSize()
        Dim temp As Double
        temp = 100 * (GpsDataReceived.FreeMemory / 60000000.0#)
        ' Mid keeps the first four characters of the percentage. For example, 74.99833 becomes
        ' "74.9%" and 75 stays "75%".
        lblMemFreeDram.Text = Mid(temp.ToString, 1, 4) & "%"


        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' DirSize adds up the byte lengths of the files directly in \TempMag Data, without subfolders.
    ''' It is Shared, so it can be called without a form instance.
    ''' </summary>
    Public Shared Function DirSize() As Long

        Dim ADir As New DirectoryInfo("\TempMag Data")
        Dim AFile As FileInfo, Total As Long = 0
        Dim TheFiles() As FileInfo = ADir.GetFiles
        For Each AFile In TheFiles
            Total = Total + AFile.Length
        Next
        DirSize = Total

    End Function

    Private Sub CheckBoxHC_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHC.CheckStateChanged


    End Sub

    ''' <summary>
    ''' Two parameterless delegate types; any Sub that takes no arguments matches either one.
    ''' </summary>
    Public Delegate Sub KeyEventEventHandler()
    Public Delegate Sub MeasurEventEventHandler()
End Class
