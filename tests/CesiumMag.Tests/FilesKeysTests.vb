''' <summary>Files, tabs and keys.</summary>
Public Class FilesKeysTests

    ''' <summary>
    ''' Key 1001 moves the form one tab forward and wraps from tab 5 back to tab 0, and key 1005
    ''' saves the setup to the ini file. Each result is awaited with Eventually rather than asserted
    ''' at once.
    ''' </summary>
    <Fact>
    Public Sub KeypadF1CyclesTheTabsAndF5OnSetupSavesIt()
        Using app As New Handheld()
            Handheld.Key(1001)
            Handheld.Eventually(1, Function() app.Tab)
            app.SetText("txtOperatorName", "Keyed")
            Handheld.Key(1005)
            ' The saved line puts the value right after the label, as in "Operator name:Keyed".
            ' The survey name in the next test has two spaces after its label instead.
            Handheld.Eventually(True, Function() File.ReadAllText(Handheld.IniPath).Contains("Operator name:Keyed"))
            ' Setting Tab straight to 5 puts the form on the last tab, so the next 1001 has to
            ' wrap to 0 and cannot simply step.
            app.Tab = 5
            Handheld.Key(1001)
            Handheld.Eventually(0, Function() app.Tab)
        End Using
    End Sub

    ''' <summary>
    ''' Exit asks a question that must be answered. No leaves the window visible. Yes disposes the
    ''' form, lets the keypad thread end and leaves NewComm1 closed.
    ''' </summary>
    <Fact>
    Public Sub ExitAsksAndYesClosesThePortsAndTheKeypad()
        Using app As New Handheld()
            app.Press("btnExit")
            Assert.Equal("Exit Application?", Handheld.Answer("No"))
            Assert.True(app.Ui(Function() app.Form.Visible))
            ' The thread is taken while the form is still alive, so it can still be joined after
            ' the window is disposed.
            Dim keypad As Thread = app.Member(Of Thread)("myKeyPadThread")
            app.Press("btnExit")
            Handheld.Answer("Yes")
            Handheld.WaitUntil(Function() app.Form.IsDisposed, "the window stayed")
            ' Join with a 3000 ms limit returns False if the thread is still running, so the test
            ' fails instead of hanging.
            Assert.True(keypad.Join(3000))
            Assert.False(CBool(Handheld.Get(app.Member(Of Object)("NewComm1"), "PortOpen")))
        End Using
    End Sub

    ''' <summary>
    ''' Two starts run in sequence. The first saves, and the second, made with
    ''' prepareFolders:=False, reads the same ini back, so every value checked below must have gone
    ''' through the file.
    ''' </summary>
    <Fact>
    Public Sub SavedSetupIsReadBackAtTheNextStart()
        Using app As New Handheld()
            app.Tab = 1
            ' All six controls are set in one Ui call, so the save on key 1005 sees them together.
            app.Ui(Sub()
                       app.Member(Of TextBox)("txtSurvayName").Text = "Ridge"
                       app.Member(Of ComboBox)("ComboBoxMode").SelectedIndex = 0
                       app.Member(Of ComboBox)("ComboBoxBW").SelectedIndex = 1
                       app.Member(Of RadioButton)("RadioButton2").Checked = True
                       app.Member(Of CheckBox)("CheckBoxAutoStationInc").Checked = True
                       app.Member(Of TextBox)("tboxStationInc").Text = "12.5"
                   End Sub)
            Handheld.Key(1005)
            ' Waiting for the name in the ini makes sure the save has finished before the first
            ' app is disposed.
            Handheld.Eventually(True, Function() File.ReadAllText(Handheld.IniPath).Contains("Survay name:  Ridge"))
        End Using
        Using app As New Handheld(prepareFolders:=False)
            Assert.Equal("Ridge", app.Text("txtSurvayName"))
            ' Index 0 of ComboBoxMode reads back as "Stop and Go", and index 1 of ComboBoxBW reads
            ' back as "1".
            Assert.Equal("Stop and Go", app.Text("ComboBoxMode"))
            Assert.Equal("1", app.Text("ComboBoxBW"))
            Assert.True(app.Ui(Function() app.Member(Of RadioButton)("RadioButton2").Checked))
            Assert.True(app.Ui(Function() app.Member(Of CheckBox)("CheckBoxAutoStationInc").Checked))
            Assert.Equal("12.5", app.Text("tboxStationInc"))
        End Using
    End Sub

    <Fact>
    Public Sub LineAndStationButtonsStepByTheIncrementAndAnEmptyBoxIsZero()
        ' with GPS on, the line and station panel is disabled
        Using app As New Handheld(Handheld.IniWith("Map nav:", "False", "GPS:", "False"))
            app.Tab = 1
            ' The up button adds the increment, so 10 + 2.5 gives 12.5.
            app.SetText("tboxLine", "10") : app.SetText("tboxLineInc", "2.5")
            app.Ui(Sub() app.Member(Of Button)("btnLineUP").PerformClick())
            Assert.Equal("12.5", app.Text("tboxLine"))
            ' Two presses of the down button give 12.5 − 2.5 − 2.5 = 7.5.
            app.Ui(Sub() app.Member(Of Button)("btnLineDWN").PerformClick())
            app.Ui(Sub() app.Member(Of Button)("btnLineDWN").PerformClick())
            Assert.Equal("7.5", app.Text("tboxLine"))
            ' An empty station box counts as 0, so one press of up with increment 5 gives 0 + 5 =
            ' 5.
            app.SetText("tboxStation", "") : app.SetText("tboxStationInc", "5")
            app.Ui(Sub() app.Member(Of Button)("btnStationUP").PerformClick())
            Assert.Equal("5", app.Text("tboxStation"))
            ' An empty increment counts as 0, so the down press leaves the station at 5.
            app.SetText("tboxStationInc", "")
            app.Ui(Sub() app.Member(Of Button)("btnStationDWN").PerformClick())
            Assert.Equal("5", app.Text("tboxStation"))
        End Using
    End Sub

    ''' <summary>
    ''' Earlier files named T*D*.txt are deleted first, so the empty check after Cancel proves that
    ''' Cancel created none.
    ''' </summary>
    <Fact>
    Public Sub OpenDataFileCreatesItWithItsHeaderOnce()
        For Each preset In Directory.GetFiles(".", "T*D*.txt")
            File.Delete(preset)
        Next
        Using app As New Handheld(Handheld.IniWith("Survay name:", "Bog"))
            app.Tab = 1
            Handheld.Key(1003)
            ' Passing Nothing cancels the file dialog.
            Handheld.ChooseFile(Nothing)
            Handheld.Key(1003)
            Handheld.ChooseFile("/TempMag Data/line7")
            ' The file can exist before its header is complete, so the wait is for the last header
            ' line: 76 '=' signs followed by CRLF.
            Handheld.WaitUntil(Function() File.Exists("/TempMag Data/line7.txt") AndAlso File.ReadAllText("/TempMag Data/line7.txt").EndsWith(New String("="c, 76) & vbCrLf), "no header")
            ' Cancel opened nothing, not even the preset name
            Assert.Empty(Directory.GetFiles(".", "T*D*.txt"))
            Dim header As String = File.ReadAllText("/TempMag Data/line7.txt")
            Assert.StartsWith("//============================= FENTETIX SMART DEVICES", header)
            ' The survey name comes from the ini given at start-up, here Bog.
            Assert.Contains("/!Survay----: Bog" & vbCrLf, header)
            Assert.Contains("/!Data Format: X/Line/Lat,Y/Station/Long,Altitude,HDOP,H1,Noise,Time", header)
            ' Opening a file that already exists brings a message containing "already exists".
            ' After OK the path is taken over, but the file's content ("kept") is not overwritten
            ' and gets no header.
            File.WriteAllText("/TempMag Data/old.txt", "kept" & vbCrLf)
            Handheld.Key(1003)
            Handheld.ChooseFile("/TempMag Data/old.txt")
            Assert.Contains("already exists", Handheld.Answer("OK"))
            Handheld.Eventually("/TempMag Data/old.txt", Function() app.Member(Of String)("DataStoragePath"))
            Assert.Equal("kept" & vbCrLf, File.ReadAllText("/TempMag Data/old.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub OpenDataFileIsRefusedWhenTheDramIsFull()
        Using app As New Handheld()
            ' A 16k tmpfs is mounted over the data folder, so the folder has almost no free space
            ' when the data file is opened.
            Process.Start("mount", "-t tmpfs -o size=16k tmpfs ""/TempMag Data""").WaitForExit()
            Try
                app.Tab = 1
                Handheld.Key(1003)
                Assert.StartsWith("If Auto Data Backup not enabled", Handheld.Answer("OK"))
                ' The pause gives any file dialog time to appear, so the null check shows that
                ' none followed the warning.
                Thread.Sleep(500)
                Assert.Null(Handheld.Dialog())
                Assert.Null(app.Member(Of String)("DataStoragePath"))
            Finally
                ' The unmount is in Finally, so the real folder comes back even when an assertion
                ' fails.
                Process.Start("umount", """/TempMag Data""").WaitForExit()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The first right tap gives 190. If each tap steps by five, fifteen more would give 190 + 75 =
    ''' 265, so reading 250 shows the upper cap. Fifty left taps would reach 250 − 250 = 0, so
    ''' reading 20 shows the lower cap.
    ''' </summary>
    <Fact>
    Public Sub ContrastTapsStepByFiveWithinTwentyAndTwoHundredFifty()
        Using app As New Handheld()
            Dim logo As PictureBox = app.Member(Of PictureBox)("PictureBox1")
            Dim bar As ProgressBar = app.Member(Of ProgressBar)("ProgressBarContrast")
            app.Tap(logo, MouseButtons.Right)
            Handheld.Eventually(190, Function() app.Ui(Function() bar.Value))
            ' The bar must be shown and lie entirely inside its parent's client area.
            Assert.True(app.Ui(Function() bar.Visible AndAlso bar.Parent.ClientRectangle.Contains(bar.Bounds)))
            For i As Integer = 1 To 15
                app.Tap(logo, MouseButtons.Right)
            Next
            Handheld.Eventually(250, Function() app.Ui(Function() bar.Value))
            For i As Integer = 1 To 50
                app.Tap(logo, MouseButtons.Left)
            Next
            Handheld.Eventually(20, Function() app.Ui(Function() bar.Value))
        End Using
    End Sub

    <Fact>
    Public Sub NoteGoesIntoTheDataFileAndNeedsOne()
        Using app As New Handheld()
            ' A note recorded while no data file is open is refused with "Data File NOT opened".
            app.Tab = 2
            Handheld.Key(1002)
            Handheld.Eventually(True, Function() app.Ui(Function() app.Member(Of Panel)("PanelNoteEntry").Visible))
            app.Press("btnRecordNote")
            Assert.Equal("Data File NOT opened", Handheld.Answer("OK"))
            File.WriteAllText("/TempMag Data/notes.txt", "")
            app.Tab = 1
            Handheld.Key(1003)
            Handheld.ChooseFile("/TempMag Data/notes.txt")
            ' The file was created beforehand, so opening it brings the "already exists" message,
            ' which OK dismisses.
            Handheld.Answer("OK")
            Handheld.Eventually("/TempMag Data/notes.txt", Function() app.Member(Of String)("DataStoragePath"))
            app.Tab = 2
            Handheld.Key(1002)
            Handheld.Eventually(True, Function() app.Ui(Function() app.Member(Of Panel)("PanelNoteEntry").Visible))
            app.Ui(Sub() app.Member(Of ComboBox)("ComboBoxNoteDefs").SelectedIndex = 1)
            app.Press("btnRecordNote")
            ' The file was empty, so its whole content is the one note line. A predefined note
            ' (index 1) is written in quotes and followed by a comma.
            Handheld.Eventually("// NOTE:""Claim Post""," & vbCrLf, Function() File.ReadAllText("/TempMag Data/notes.txt"))
            app.Ui(Sub() app.Member(Of Button)("btnEnterNotes").PerformClick())
            app.SetText("txtNote", "wet ground")
            app.Press("btnRecordNote")
            ' A typed note, entered through btnEnterNotes, is written without quotes and without
            ' the trailing comma.
            Handheld.Eventually(True, Function() File.ReadAllText("/TempMag Data/notes.txt").EndsWith("// NOTE:wet ground" & vbCrLf))
        End Using
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDataFileOrAllBackupsToTheHardDisk()
        Using app As New Handheld()
            ' Backing up with no data file open gives "No Data to Back up!".
            Handheld.Key(1004)
            Assert.Equal("No Data to Back up!", Handheld.Answer("OK"))
            File.WriteAllText("/TempMag Data/b1.txt", "data" & vbCrLf)
            app.Tab = 1
            Handheld.Key(1003)
            Handheld.ChooseFile("/TempMag Data/b1.txt")
            Handheld.Answer("OK")
            Handheld.Eventually("/TempMag Data/b1.txt", Function() app.Member(Of String)("DataStoragePath"))
            Handheld.Key(1004)
            ' With a file open, the backup copies it to /DiskOnChip/DataBackup under the same name
            ' and with the same bytes.
            Handheld.Eventually(True, Function() File.Exists("/DiskOnChip/DataBackup/b1.txt"))
            Assert.Equal("data" & vbCrLf, File.ReadAllText("/DiskOnChip/DataBackup/b1.txt"))
            ' Only once /Hard Disk exists does a further backup put a copy there, inside one
            ' subfolder named T, digits, D, digits.
            Directory.CreateDirectory("/Hard Disk")
            Handheld.Key(1004)
            Handheld.Eventually(1, Function() Directory.GetFiles("/Hard Disk", "b1.txt", SearchOption.AllDirectories).Length)
            Assert.Matches("^/Hard Disk/T\d+D\d+/b1.txt$", Directory.GetFiles("/Hard Disk", "b1.txt", SearchOption.AllDirectories)(0))
        End Using
    End Sub

    <Fact>
    Public Sub InfoTabShowsFreeMemoryAndErasesOnlyAfterYes()
        Using app As New Handheld()
            ' An array with upper bound 5999999 holds 6,000,000 bytes. A file of that size brings
            ' the DRAM free label to 90%.
            File.WriteAllBytes("/TempMag Data/big.txt", New Byte(5999999) {})
            File.WriteAllText("/DiskOnChip/DataBackup/keep.txt", "x")
            app.Tab = 5
            Assert.Equal("90%", app.Text("lblMemFreeDram"))
            ' Only the form of the CF label is checked: digits followed by a percent sign.
            Assert.Matches("^\d+%$", app.Text("lblMemFreeCF"))
            app.Press("btnEraseDram")
            ' Answering No must leave the files in place. Only Yes erases the folder, after which
            ' the label reads 100%.
            Handheld.Answer("No")
            Assert.True(File.Exists("/TempMag Data/big.txt"))
            app.Press("btnEraseDram")
            Handheld.Answer("Yes")
            Handheld.Eventually("100%", Function() app.Text("lblMemFreeDram"))
            Assert.Empty(Directory.GetFiles("/TempMag Data"))
            app.Press("btnEraseCF")
            Handheld.Answer("No")
            Assert.True(File.Exists("/DiskOnChip/DataBackup/keep.txt"))
            app.Press("btnEraseCF")
            Handheld.Answer("Yes")
            Handheld.Eventually(0, Function() Directory.GetFiles("/DiskOnChip/DataBackup").Length)
        End Using
    End Sub

    <Fact>
    Public Sub TextReaderPagesFiftyLines()
        File.WriteAllLines("/tmp/reader.txt", Enumerable.Range(1, 120).Select(Function(i) "line " & i))
        Using app As New Handheld()
            app.Tab = 5
            Handheld.Key(1003)
            Dim reader = Handheld.Window(Of CesiumMag.FormReadFile)()
            Dim box As TextBox = CType(Handheld.Get(reader, "txtboxReadFile"), TextBox)
            Handheld.Click(CType(Handheld.Get(reader, "btnNextBlockRead"), Button))
            ' Asking for the next block before any file is open shows the message instead of text.
            Handheld.Eventually("MUST OPEN THE FILE TO READ FROM", Function() CStr(reader.Invoke(Function() box.Text)))
            ' a file held locked can't be read, and Open File comes back for another
            Dim open As Button = CType(Handheld.Get(reader, "btnOpenFile"), Button)
            ' The test holds the file with FileShare.None, so the reader's open fails. The lock is
            ' released when this Using block ends.
            Using locked As New FileStream("/tmp/reader.txt", FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Handheld.Click(open)
                Handheld.ChooseFile("/tmp/reader.txt")
                Handheld.Eventually("The file could not be read:", Function() CStr(reader.Invoke(Function() box.Text)))
            End Using
            ' The second open waits until Open File is visible again.
            Handheld.WaitUntil(Function() CBool(reader.Invoke(Function() open.Visible)), "Open File stayed hidden")
            Handheld.Click(open)
            Handheld.ChooseFile("/tmp/reader.txt")
            Handheld.Eventually(True, Function() CStr(reader.Invoke(Function() box.Text)).EndsWith("line 50" & vbCrLf))
            Assert.StartsWith("line 1" & vbCrLf, CStr(reader.Invoke(Function() box.Text)))
            Handheld.Click(CType(Handheld.Get(reader, "btnNextBlockRead"), Button))
            Handheld.Eventually(True, Function() CStr(reader.Invoke(Function() box.Text)).StartsWith("line 51" & vbCrLf))
            Handheld.Click(CType(Handheld.Get(reader, "btnNextBlockRead"), Button))
            Handheld.Eventually(True, Function() CStr(reader.Invoke(Function() box.Text)).EndsWith("line 120" & vbCrLf & vbCrLf & "END OF FILE"))
            ' The reader window is closed through Invoke, on its own thread.
            reader.Invoke(New MethodInvoker(AddressOf reader.Close))
        End Using
    End Sub

    <Fact>
    Public Sub GraphicRecallPlotsAColumnAndShowsTheSampleUnderThePointer()
        ' After a header line, each sample has five comma-separated fields. The Z value is the
        ' third field.
        File.WriteAllLines("/DiskOnChip/recall.txt", {"//header", "10.000,20.000,55000.500,0.100,12:00:00.00", "10.000,21.000,55001.500,1.000,12:00:01.00"})
        Using app As New Handheld()
            app.Tab = 5
            Handheld.Key(1002)
            Dim recall = Handheld.Window(Of CesiumMag.FormGraphicRecall)()
            Dim graph As Panel = CType(Handheld.Get(recall, "PanelGraph"), Panel)
            Dim status As Control = CType(Handheld.Get(recall, "StatusBar1"), Control)
            ' Both combo boxes are set in one Invoke, on the recall window's thread, before any
            ' plotting is asked for.
            recall.Invoke(New MethodInvoker(Sub()
                                                CType(Handheld.Get(recall, "ComboBoxGraphData"), ComboBox).SelectedIndex = 0
                                                CType(Handheld.Get(recall, "ComboBoxScaleGraphic"), ComboBox).SelectedIndex = 1
                                            End Sub))
            ' Mono follows each click with a pointer move
            Handheld.Raise(graph, "OnDoubleClick", EventArgs.Empty)
            Handheld.Raise(graph, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 2, 5, 0))
            ' Before a file is open, the status bar shows "MUST OPEN FILE".
            Assert.Equal("MUST OPEN FILE", CStr(recall.Invoke(Function() status.Text)))
            Handheld.Click(CType(Handheld.Get(recall, "btnOpenFile"), Button))
            Handheld.ChooseFile("/DiskOnChip/recall.txt")
            ' Opening completes only after the dialog returns, so the non-null sr field is the
            ' sign that the file was read.
            Handheld.WaitUntil(Function() Handheld.Get(recall, "sr") IsNot Nothing, "the file was not opened")
            Handheld.Raise(graph, "OnDoubleClick", EventArgs.Empty)
            Handheld.Raise(graph, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 2, 5, 0))
            ' The pointer at (2,5) reports the second sample, with trailing zeros dropped: 10.000
            ' becomes 10 and 55001.500 becomes 55001.5.
            Assert.Equal("X:  10       Y:  21      Z:  55001.5", CStr(recall.Invoke(Function() status.Text)))
            recall.Invoke(New MethodInvoker(AddressOf recall.Close))
        End Using
    End Sub

    <Fact>
    Public Sub UserGuideButtonsShowTheirTopics()
        Using app As New Handheld()
            app.Tab = 5
            app.Press("btnUserGuide")
            Dim guide = Handheld.Window(Of CesiumMag.FormUserGuide)()
            Dim box As TextBox = CType(Handheld.Get(guide, "TextBox1"), TextBox)
            For Each topic In {"btnSetup:SETUP:", "btnMeasureNumeric:MeasureNumeric:", "btnMeasureGraphic:MeasureGraphic:", "btnGPS:GPS:",
                               "btnMouseFunctions:TOUCH SCREEN FUNC:", "btnDataDump:RETRIVING DATA:", "btnOSUpgrade:Mag App. Upgrade:",
                               "btnMapReg:Map Registry:", "btnHotKeys:Hot Keys :"}
                ' Each entry is split at its first colon only. "btnHotKeys:Hot Keys :" gives
                ' "btnHotKeys" and "Hot Keys :", and the topic text must start with that heading
                ' and then CRLF.
                Dim parts = topic.Split({":"c}, 2)
                Dim b As Button = CType(Handheld.Get(guide, parts(0)), Button)
                guide.Invoke(New MethodInvoker(AddressOf b.PerformClick))
                Assert.StartsWith(parts(1) & vbCrLf, CStr(guide.Invoke(Function() box.Text)))
            Next
            guide.Invoke(New MethodInvoker(AddressOf guide.Close))
        End Using
    End Sub

    <Fact>
    Public Sub TimeDateRunsTheControlPanelWhenItIsThere()
        Using app As New Handheld()
            app.Tab = 5
            ' the designer keeps this button hidden and disabled, so its Click is raised directly
            Handheld.Raise(app.Member(Of Button)("btnTimeDate"), "OnClick", EventArgs.Empty)
            ' No /Windows/Control.exe exists yet, so the click runs nothing.
            Assert.False(File.Exists("/tmp/control-ran"))
            Directory.CreateDirectory("/Windows")
            File.WriteAllText("/Windows/Control.exe", "#!/bin/sh" & vbLf & "sleep 1; touch /tmp/control-ran" & vbLf)
            Process.Start("chmod", "+x /Windows/Control.exe").WaitForExit()
            Handheld.Raise(app.Member(Of Button)("btnTimeDate"), "OnClick", EventArgs.Empty)
            ' The script sleeps a second before it touches the marker, and this check runs right
            ' after the click. It passes only if the click waits for the program to end.
            Assert.True(File.Exists("/tmp/control-ran"))
            ' The marker is removed so that the first check of a later run starts without it.
            File.Delete("/tmp/control-ran")
        End Using
    End Sub

End Class
