''' <summary>
''' The device program of stubs/ (magnetometer on COM2, GPS on COM11) started in the working
''' folder with the test's own readings and NMEA lines.
''' </summary>
Public Class Devices
    Implements IDisposable

    Private ReadOnly program As Process

    Public Sub New(ByVal readings As String(), ByVal nmea As String())
        File.WriteAllLines("test-readings.txt", readings)
        File.WriteAllLines("test-gps.nmea", nmea)
        program = Process.Start(New ProcessStartInfo("./devices", "test-readings.txt test-gps.nmea") With {.UseShellExecute = False})
        Handheld.WaitUntil(Function() File.Exists("COM2") AndAlso File.Exists("COM11"), "no COM2/COM11 links")
    End Sub

    ''' <summary>A fix of two sentences and one of a lone GGA, as a receiver sends them.</summary>
    Public Shared ReadOnly Walk As String() = {
        "$GPRMC,120000.00,A,4530.0000,N,07336.0000,W,0.0,0.0,151226,,*22",
        "$GPGGA,120000.00,4530.0000,N,07336.0000,W,1,08,0.9,35.2,M,-32.0,M,,*67",
        "$GPGGA,120001.00,4530.0006,N,07336.0000,W,1,07,1.1,35.4,M,-32.0,M,,*60"}

    ''' <summary>Sends text to the magnetometer as the program does and returns its answer.</summary>
    Public Shared Function AskMagnetometer(ByVal text As String) As String
        Return Shell("stty -F COM2 raw -echo; exec 3<>COM2; printf '" & text & "' >&3; timeout 0.5 cat <&3")
    End Function

    ''' <summary>What stty tells of the magnetometer's line: "speed" its speed, "-a" all its settings.</summary>
    Public Shared Function Stty(ByVal query As String) As String
        Return Shell("stty -F COM2 " & query).Trim()
    End Function

    ''' <summary>How many descriptors of this process are open on the magnetometer's line.</summary>
    Public Shared Function OpenHere() As Integer
        Return CInt(Shell("ls -l /proc/" & Process.GetCurrentProcess().Id & "/fd | grep -c -- '-> '$(readlink -f COM2)'$'").Trim())
    End Function

    ''' <summary>Runs a command in sh and returns what it printed, as it printed it.</summary>
    Private Shared Function Shell(ByVal command As String) As String
        Dim sh = Process.Start(New ProcessStartInfo("/bin/sh", "-c """ & command & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim answer = sh.StandardOutput.ReadToEnd()
        sh.WaitForExit()
        Return answer
    End Function

    ''' <summary>Stops the devices where they are, or lets them go on.</summary>
    Public Sub Pause(ByVal paused As Boolean)
        Process.Start("kill", If(paused, "-STOP ", "-CONT ") & program.Id).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
        program.WaitForExit()
        File.Delete("COM2")
        File.Delete("COM11")
    End Sub
End Class
