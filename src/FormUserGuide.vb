' Shows a short help text for one topic at a time in TextBox1, picked by which button is clicked.
' Each click handler builds its topic the same way: the first assignment replaces whatever was
' shown before, and each later line is appended. The handlers share no state except TextBox1, so
' they can run in any order, and clicking the same button again just rewrites the same text. No
' topic is written until a button is clicked.
Option Strict On
Public Class FormUserGuide
    Inherits System.Windows.Forms.Form

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' ControlChars.CrLf gives the carriage return and line feed pair that a multiline Windows
        ' TextBox needs to break a line, so each appended sentence starts on its own line.
        TextBox1.Text = "SETUP:" & ControlChars.CrLf
        TextBox1.Text &= "Setup can be accomplished ON-Line ( instrument) and OFF-Line.(Via PC utilitie (MagSetupUtilitie)" & ControlChars.CrLf
        TextBox1.Text &= "You can save your setup via SAVE NEW SETUP button. cmag.ini file will load this info on every powerup" & ControlChars.CrLf
        TextBox1.Text &= "You can also create the same file via PC utilitie and transfere it to the unit" & ControlChars.CrLf
        TextBox1.Text &= "Make sure to initialize the MAG via Initialize Mag button at least once after pwr up. " & ControlChars.CrLf
        TextBox1.Text &= "When navigating with maps enter info in the order as suggested " & ControlChars.CrLf

    End Sub

    Private Sub btnMeasureNumeric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasureNumeric.Click
        TextBox1.Text = "MeasureNumeric:" & ControlChars.CrLf
        TextBox1.Text &= "With or without GPS and maps" & ControlChars.CrLf
        TextBox1.Text &= "With GPS and Maps place numeric and graphic feedback by pressing any point " & ControlChars.CrLf
        TextBox1.Text &= "On the screen. Press again to toggle and remove the feedback to see full map" & ControlChars.CrLf
        TextBox1.Text &= "Press F5 to select Wp mode and cross keys to select Wp. Space bar to set course " & ControlChars.CrLf
        TextBox1.Text &= "line to the Wp. Enter to ack." & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' Uses the same replace-then-append pattern as the Setup topic, so no text from an earlier
    ''' topic stays in the box.
    ''' </summary>
    Private Sub btnMeasureGraphic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasureGraphic.Click
        TextBox1.Text = "MeasureGraphic:" & ControlChars.CrLf
        TextBox1.Text &= "One or 2 sensor waveform profile" & ControlChars.CrLf
        TextBox1.Text &= "Place numeric  feedback by pressing any point " & ControlChars.CrLf
        TextBox1.Text &= "On the screen. Press again to toggle and remove the feedback to see full graph" & ControlChars.CrLf

    End Sub

    ''' <summary>
    ''' Only two lines are written, so this topic fills less of the box than the longer ones.
    ''' </summary>
    Private Sub btnGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGPS.Click
        TextBox1.Text = "GPS:" & ControlChars.CrLf
        TextBox1.Text &= "ENVI CS is capable of  external GPS ONLY" & ControlChars.CrLf
        TextBox1.Text &= "Please note that prefered Baud rate for communication is 57600" & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' The button name says mouse, but the heading written to the box is about touch screen
    ''' functions.
    ''' </summary>
    Private Sub btnMouseFunctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMouseFunctions.Click
        TextBox1.Text = "TOUCH SCREEN FUNC:" & ControlChars.CrLf
        TextBox1.Text &= "On-Line parameter change can be achieved via direct touche screen access or key pad navigation" & ControlChars.CrLf
        TextBox1.Text &= "Most Button trigger functions are provided via F1 to F6 programable HOT keys" & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' The two "Via." lines are only headings with no steps under them, and the last line sends the
    ''' reader to the manual.
    ''' </summary>
    Private Sub btnDataDump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataDump.Click
        TextBox1.Text = "RETRIVING DATA:" & ControlChars.CrLf
        TextBox1.Text &= "Via. Active Sync:" & ControlChars.CrLf
        TextBox1.Text &= "Via. USB Memory Key" & ControlChars.CrLf
        TextBox1.Text &= "Please check your manual for details" & ControlChars.CrLf
    End Sub

    Private Sub btnOSUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOSUpgrade.Click
        TextBox1.Text = "Mag App. Upgrade:" & ControlChars.CrLf
        TextBox1.Text &= "ENVI CS MAG application is field upgradable" & ControlChars.CrLf
        TextBox1.Text &= "Please check your manual for details" & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' Lines are written in the order of the off-line steps: register the maps on a PC, then
    ''' transfer the map info to the unit.
    ''' </summary>
    Private Sub btnMapReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMapReg.Click
        TextBox1.Text = "Map Registry:" & ControlChars.CrLf
        TextBox1.Text &= "You can plan your survay off-line:" & ControlChars.CrLf
        TextBox1.Text &= "Use PC utilitie RegisterMap.exe  to register your topo maps" & ControlChars.CrLf
        TextBox1.Text &= "Transfere your registered maps info to the ENVI CS via Active Sync or USB Memory Key" & ControlChars.CrLf
        TextBox1.Text &= "Please check your manual for details" & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' Puts input focus on the Setup button when the form loads; it does not write any topic.
    ''' </summary>
    Private Sub FormUserGuide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSetup.Focus()
    End Sub

    Private Sub btnHotKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHotKeys.Click
        TextBox1.Text = "Hot Keys :" & ControlChars.CrLf
        TextBox1.Text &= "F1-F6 Hot keys are used for many direct trigger functions " & ControlChars.CrLf
        TextBox1.Text &= "Please observe the help menu selection on the top line of the screen" & ControlChars.CrLf
    End Sub
End Class
