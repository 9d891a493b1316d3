''' <summary>The magnetometer and GPS ports, and the rules of Module2.Comm.</summary>
Public Class PortsTests

    ''' <summary>
    ''' The two magnetometer values the simulated device sends.
    ''' </summary>
    Private Shared ReadOnly Readings As String() = {"57001.250", "57002.500"}

    <Fact>
    Public Sub InitMagSendsTheSetupAndChecksTheEcho()
        ' The settings give a pitch of 123 and a field of 48000.
        Using dev As New Devices(Readings, Devices.Walk), app As New Handheld(Handheld.IniWith("Pitch:", "123").Replace("Field:        57000", "Field:        48000"))
            app.Tab = 1
            ' Bandwidth index 2 is chosen before initialising.
            app.Ui(Sub() app.Member(Of ComboBox)("ComboBoxBW").SelectedIndex = 2)
            Handheld.Key(1002)
            Handheld.Eventually(True, Function() app.Ui(Function() app.Form.Text).StartsWith("Done ....."))
            ' The setup string carries the field in thousands as F48, the bandwidth index as B2
            ' and the pitch padded to five digits as P00123, ending with a carriage return.
            Assert.Equal("@F48B2P00123V011" & vbCr, Devices.AskMagnetometer("?"))
        End Using
    End Sub

    <Fact>
    Public Sub InitMagReportsAWrongEchoAndAMissingPort()
        Using app As New Handheld(Handheld.IniWith("Pitch:", "1234567"))
            app.Tab = 1
            Handheld.Key(1002)
            ' With no device present, initialising stops at a sync message.
            Assert.Equal("Sync error Mag(1,2)", Handheld.Answer("OK"))
            Using dev As New Devices(Readings, Devices.Walk)
                Handheld.Key(1002)
                ' With the device present, the echo check fails. Retry shows the same error again,
                ' and Cancel lets initialising run to "Done .....".
                Assert.Equal("MAG (1,2) H/W Error", Handheld.Answer("Retry"))
                Assert.Equal("MAG (1,2) H/W Error", Handheld.Answer("Cancel"))
                Handheld.Eventually(True, Function() app.Ui(Function() app.Form.Text).StartsWith("Done ....."))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MagResetSendsTheResetAt300BaudAfterYesOnly()
        Using dev As New Devices(Readings, Devices.Walk), app As New Handheld()
            ' Gives the device side a known last string, so a reset can be told apart from no
            ' reset.
            Devices.AskMagnetometer("@F57B3P00100V011\r")
            app.Tab = 0
            Handheld.Key(1002)
            Assert.Equal("RESET?", Handheld.Answer("No"))
            ' After No the device still holds the preset string, so nothing was sent.
            Assert.Equal("@F57B3P00100V011" & vbCr, Devices.AskMagnetometer("?"))
            Handheld.Key(1002)
            Handheld.Answer("Yes")
            Handheld.Eventually(vbCr, Function() Devices.AskMagnetometer("?"))
            ' After Yes the device gets a lone carriage return and the line is left at 300 baud.
            Assert.Equal("300", Devices.Stty("speed"))
        End Using
    End Sub

    <Fact>
    Public Sub InitGpsShowsEachFixAndMarksTheMap()
        Using dev As New Devices(Readings, Devices.Walk), app As New Handheld()
            app.Tab = 4
            ' The map view is enabled before starting, so each GPS position is also drawn on
            ' GPSVIEWMAP.
            app.Ui(Sub() app.Member(Of CheckBox)("CheckBoxGPSMAPView").Checked = True)
            Handheld.Key(1002)
            Handheld.Eventually("12:00:00.00 GMT", Function() app.Text("txtBoxUTC"))
            Assert.Equal("45.5", app.Text("txtBoxLat"))
            Assert.Equal("-73.6", app.Text("txtBoxLong"))
            Assert.Equal("35.2", app.Text("txtBoxAlt"))
            Assert.Equal("08", app.Text("txtBoxSat"))
            Assert.Equal("0.9", app.Text("txtBoxHDOP"))
            Assert.StartsWith("GPS Running", app.Ui(Function() app.Form.Text))
            Handheld.Eventually("12:00:01.00 GMT", Function() app.Text("txtBoxUTC"))
            ' The second position report replaces the first, with seven satellites.
            Assert.Equal("07", app.Text("txtBoxSat"))
            ' lat 45.5, lon -73.6 at 1.063 px per degree: row 47, column 113
            Dim map As Bitmap = app.Member(Of Bitmap)("GPSVIEWMAP")
            Assert.Equal(Color.DarkRed.ToArgb(), app.Ui(Function() map.GetPixel(113 + 5, 47).ToArgb()))
            ' ticks that find the receiver silent (the first may still find a fix) wait for the next
            dev.Pause(True)
            Dim tick = GetType(CesiumMag.Form1).GetMethod("TimerGPS_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            app.Ui(Sub() tick.Invoke(app.Form, {Nothing, EventArgs.Empty}))
            app.Ui(Sub() tick.Invoke(app.Form, {Nothing, EventArgs.Empty}))
            dev.Pause(False)
            ' Once resumed, an emptied UTC box must fill again, so the silent ticks did not stop
            ' GPS reading.
            app.SetText("txtBoxUTC", "")
            Handheld.Eventually(True, Function() app.Text("txtBoxUTC").EndsWith(" GMT"))
        End Using
    End Sub

    <Fact>
    Public Sub SyncGpsHooksThePulseAndRestartsTheTimerAndSoDoesPpsCheck()
        Using app As New Handheld()
            app.Tab = 4
            Dim receiver As New Devices(Readings, Devices.Walk)
            Handheld.Key(1002)
            Handheld.Eventually("12:00:00.00 GMT", Function() app.Text("txtBoxUTC"))
            ' Closing the receiver makes the next sync attempt fail.
            receiver.Dispose()
            Handheld.Key(1003)
            Assert.Equal(" GPS Syncronization error", Handheld.Answer("OK"))
            ' no tick reads the closed port
            Assert.False(app.Ui(Function() app.Member(Of Windows.Forms.Timer)("TimerGPS").Enabled))
            ' Cleared so the time shown later must come from the restarted timer.
            app.SetText("txtBoxUTC", "")
            Using dev As New Devices(Readings, Devices.Walk)
                Handheld.Key(1003)
                Handheld.Eventually(True, Function() app.Ui(Function() app.Member(Of Windows.Forms.Timer)("TimerGPS").Enabled))
                ' PortOpen is read from GPSComm to show the sync reopened the port.
                Assert.True(CBool(Handheld.Get(app.Member(Of Object)("GPSComm"), "PortOpen")))
                Assert.StartsWith("GPS Sync", app.Ui(Function() app.Form.Text))
                Handheld.Eventually("12:00:00.00 GMT", Function() app.Text("txtBoxUTC"))
                ' the designer keeps PPS check hidden, so its Click is raised directly
                Handheld.Raise(app.Member(Of Button)("btnPPSCheck"), "OnClick", EventArgs.Empty)
                ' The PPS check leaves the timer running.
                Assert.True(app.Ui(Function() app.Member(Of Windows.Forms.Timer)("TimerGPS").Enabled))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MarkGridCopiesTheFixIntoTheGridBoxes()
        Using dev As New Devices(Readings, Devices.Walk), app As New Handheld()
            app.Tab = 4
            Handheld.Key(1002)
            Handheld.Eventually("45.5", Function() app.Text("txtBoxLat"))
            ' Key 1005 on tab 4 copies latitude, longitude and altitude into the grid boxes.
            Handheld.Key(1005)
            Handheld.Eventually("45.5", Function() app.Text("txtLatitude"))
            Assert.Equal(app.Text("txtBoxLong"), app.Text("txtLongitude"))
            Assert.Equal(app.Text("txtBoxAlt"), app.Text("txtAltitude"))
        End Using
    End Sub

    <Fact>
    Public Sub CommRefusesSettingsOutsideItsListsAndReadsNothingWhenClosed()
        ' Comm is created through reflection and used late-bound, so the property sets below are
        ' resolved at run time.
        Dim comm As Object = Activator.CreateInstance(GetType(CesiumMag.Form1).Assembly.GetType("CesiumMag.Module2+Comm"))
        Assert.Equal("Invalid baud rate.", Assert.ThrowsAny(Of Exception)(Sub() comm.BaudRate = 12345).Message)
        Assert.Equal("Invalid number of data bits.", Assert.ThrowsAny(Of Exception)(Sub() comm.DataBits = 9).Message)
        Assert.Equal("Invalid parity attribute.", Assert.ThrowsAny(Of Exception)(Sub() comm.Parity = "X").Message)
        Assert.Equal("Invalid number of stop bits.", Assert.ThrowsAny(Of Exception)(Sub() comm.StopBits = 4).Message)
        Assert.Equal("Invalid port number", Assert.ThrowsAny(Of Exception)(Sub() comm.CommPort = 17).Message)
        ' The refused rate leaves BaudRate at 19200.
        Assert.Equal(19200, comm.BaudRate)
        ' With the port closed, Input returns Nothing instead of throwing.
        Assert.Null(comm.Input(10))
    End Sub

    <Fact>
    Public Sub CommSetsTheLineAsAskedReadsWhatCameAndLeavesNoHandleBehind()
        Using dev As New Devices(Readings, Devices.Walk)
            Dim comm As Object = Activator.CreateInstance(GetType(CesiumMag.Form1).Assembly.GetType("CesiumMag.Module2+Comm"))
            ' All line settings are made before PortOpen. Each value is within the lists the
            ' setters accept.
            comm.CommPort = 2 : comm.BaudRate = 4800 : comm.DataBits = 7 : comm.StopBits = 3 : comm.Parity = "E" : comm.Timeout = 500
            comm.PortOpen = True
            ' a pseudo-terminal keeps 8 data bits and no parity, but takes the speed and stop bits
            ' only from a line setting the driver accepts
            Assert.Matches("^speed 4800 baud;.* cstopb ", Devices.Stty("-a").Replace(vbLf, " "))
            comm.Output("R")
            ' Output "R" makes the device answer with its first reading, ended by a carriage
            ' return.
            Assert.Equal("57001.250" & vbCr, comm.Input(20))
            ' opening again, or choosing the port, while it is open closes the old handle first
            comm.PortOpen = True
            ' OpenHere counts port handles open in this process. A second PortOpen = True still
            ' leaves one.
            Assert.Equal(1, Devices.OpenHere())
            comm.CommPort = 2
            Assert.False(comm.PortOpen)
            ' Setting CommPort on an open port closes it, leaving no handle.
            Assert.Equal(0, Devices.OpenHere())
        End Using
    End Sub

End Class
