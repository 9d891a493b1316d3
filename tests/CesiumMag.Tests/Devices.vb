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
        Dim shell = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""stty -F COM2 raw -echo; exec 3<>COM2; printf '" & text & "' >&3; timeout 0.5 cat <&3""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim answer = shell.StandardOutput.ReadToEnd()
        shell.WaitForExit()
        Return answer
    End Function

    ''' <summary>The speed the magnetometer's line is set to.</summary>
    Public Shared Function Speed() As String
        Dim stty = Process.Start(New ProcessStartInfo("stty", "-F COM2 speed") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim answer = stty.StandardOutput.ReadToEnd().Trim()
        stty.WaitForExit()
        Return answer
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
        program.WaitForExit()
        File.Delete("COM2")
        File.Delete("COM11")
    End Sub
End Class
