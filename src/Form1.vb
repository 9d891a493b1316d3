Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Graphics created with Graphics.FromImage draws only into that image; if the bitmap behind
    ''' one of these Graphics fields is replaced, the Graphics has to be created again from the new
    ''' bitmap.
    ''' </summary>
    Public grf As System.Drawing.Graphics
    ''' <summary>
    ''' Mapgrf is a separate Graphics object from grf, so disposing or recreating one leaves the
    ''' other untouched, and each keeps drawing into whatever surface it was made for.
    ''' </summary>
    Public Mapgrf As System.Drawing.Graphics

    ''' <summary>
    ''' VB ignores case, so this field and the type Bitmap share one name; write
    ''' System.Drawing.Bitmap where the type is meant and the field could be picked instead.
    ''' </summary>
    Public bitmap As Bitmap
    ''' <summary>
    ''' MAP and MAPORG are two separate Bitmap references. Assigning one to the other copies only
    ''' the reference, so both would then name the same pixels, and drawing into either would show
    ''' in both.
    ''' </summary>
    Public MAP, MAPORG As Bitmap
    'used to draw the map on the GPS location screen
    Public GPSVIEWMAP As Bitmap
    ''' <summary>
    ''' The FromImage rule stated for grf holds here as well: if GPSVIEWMAP is replaced by a new
    ''' Bitmap, a Graphics made from the old one keeps drawing into the old image.
    ''' </summary>
    Public GPSVIEWMAPgrf As System.Drawing.Graphics
    'used to draw the current position info on the GPS location screen
    Public grfTrace As System.Drawing.Graphics
    ''' <summary>
    ''' In an As clause only types are looked up, so Bitmap here names System.Drawing.Bitmap even
    ''' though the field bitmap shares the name.
    ''' </summary>
    Public TraceBitmap As Bitmap
    ''' <summary>
    ''' All five are Integer, because one As clause after several names applies to each of them.
    ''' They start at 0, and since they are Public, any code holding a Form1 reference can change
    ''' them.
    ''' </summary>
    Public MagReadTimeOut, HeaterControl, SensorPower, ContrastControl, GPSRunning As Integer

    ''' <summary>
    ''' Dim at class level makes these fields Private to Form1. Both strings hold Nothing until
    ''' assigned, so calling a String method on either before then raises NullReferenceException.
    ''' </summary>
    Dim Save_WP_File_Name, Save_MapInfo_File_Name As String
    ''' <summary>
    ''' In VB.NET Long is 64 bits, so keep this in step with the parameter type of any API it is
    ''' passed to.
    ''' </summary>
    Public hwnd As Long
    ''' <summary>
    ''' As a field rather than a local, TwoMinSyncCnt keeps its count between calls for the life of
    ''' the form and starts at 0.
    ''' </summary>
    Dim TwoMinSyncCnt As Integer
    ''' <summary>
    ''' UInt32 runs from 0 to 4,294,967,295. Assigning a negative Integer to it, for example -1,
    ''' raises OverflowException under VB's default checking instead of wrapping.
    ''' </summary>
    Dim VerRet As UInt32
    ''' <summary>
    ''' Starts False like every Boolean field, and numeric fields here start at 0 and object fields
    ''' at Nothing until code sets them.
    ''' </summary>
    Dim SkipFirstGPS As Boolean
    Dim MT As Integer
    ''' <summary>
    ''' Byte holds 0 to 255; with VB's default overflow checking, stepping one of these past either
    ''' end raises OverflowException.
    ''' </summary>
    Dim Contrast, Backlight, LightToggle As Byte
    'Lat & Long
    Friend cMapInfo As MODULE2.MAPINFO

    ''' <summary>
    ''' Point is a structure, so this field holds its own X and Y values. It starts at (0, 0), and
    ''' assigning another Point copies the values rather than sharing them.
    ''' </summary>
    Dim mouse_position As Point
    Dim GpsDataReceived As MODULE2.GPSDATA
    ''' <summary>
    ''' StreamWriter buffers its output; lines reach the file only on Flush or Close, so anything
    ''' written since the last flush is lost if the program ends without closing it.
    ''' </summary>
    Dim MagData As IO.StreamWriter
    ''' <summary>
    ''' DataStoragePath is Nothing until assigned. Concatenating Nothing with &amp; treats it as an
    ''' empty piece, but calling a method on it raises NullReferenceException.
    ''' </summary>
    Dim DataStoragePath As String
    Dim td As MODULE2.SYSTEMTIME
    Dim td2 As System.DateTime
    Dim toggle As Boolean
    ''' <summary>
    ''' Declared As Object, so value types stored here are boxed. Member calls on it are resolved
    ''' only at run time, which compiles only with Option Strict Off and fails only when run.
    ''' </summary>
    Dim ApplicationON As Object
    Dim LHI As MODULE2.LASTHEADERINFO
    Dim hFileOpen, hWPFileOpen As Integer
    ''' <summary>
    ''' This declares an array variable with no array behind it. It stays Nothing until ReDim or an
    ''' assignment gives it one, and reading Length or any element before then raises
    ''' NullReferenceException.
    ''' </summary>
    Dim txbuff() As Byte
    Dim data As String

    ''' <summary>
    ''' Integer runs from -2,147,483,648 to 2,147,483,647. A counter such as RateCount that keeps
    ''' counting up raises OverflowException at the top instead of wrapping to a negative value.
    ''' </summary>
    Dim ms, lastsec, ReadTime, RateCount As Integer
    ''' <summary>
    ''' As a Byte this holds exactly eight bits. And and Or with Byte masks up to &amp;HFF stay in
    ''' range, while the overflow rule noted for Contrast applies to arithmetic on it.
    ''' </summary>
    Dim PORT_D_IO As Byte
    Dim AudioToggle As Integer
    Dim GraphDataIndex, x As Integer 'for graphing
    ''' <summary>
    ''' Noise and scale are Double. Dividing a Double by 0 gives Infinity or NaN rather than raising
    ''' an exception, and CInt of such a value then raises OverflowException.
    ''' </summary>
    Dim Noise, scale As Double 'for graphing
    Dim msec As Integer
    ''' <summary>
    ''' NAVTHRESHOLD starts at 0.0, so any comparison against it before code assigns a value
    ''' compares against zero.
    ''' </summary>
    Dim NAVTHRESHOLD As Double
    Dim BattContToggle As Boolean

    ''' <summary>
    ''' Because the field is declared WithEvents, handlers that use Handles PictureBox1.Event stay
    ''' attached to it. If a new PictureBox is assigned to the field, those handlers move to the new
    ''' object.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Friend gives access to all code in the same assembly but not outside it, so other classes in
    ''' this program can read and change these controls directly.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label

#Region "Declares"

    'Form Global variables
    '
    '"pic" variables
    '
    Dim F1xstart, F1ystart, F1xend, F1yend, i As Integer
    ''' <summary>
    ''' One As clause after several names applies to each of them, so all four G1 fields are Integer
    ''' and start at 0.
    ''' </summary>
    Dim G1xstart, G1ystart, G1xend, G1yend As Integer

    Dim F2xstart, F2ystart, F2xend, F2yend As Integer
    Dim G2xstart, G2ystart, G21xend, G2yend As Integer
    Dim h1, h2, h3, h4 As String
    Dim FirstRead As Boolean
    ''' <summary>
    ''' VB ignores case, so inside this class err names this field and hides the runtime Err object;
    ''' reach that object as Microsoft.VisualBasic.Information.Err().
    ''' </summary>
    Dim err As Integer
    Dim et As Integer
    ''' <summary>
    ''' TraceScale starts at 0. Integer division (\) or Mod by 0 raises DivideByZeroException, while
    ''' / converts to Double and returns Infinity.
    ''' </summary>
    Dim TraceScale As Integer 'current multiplier of Trace graph
    ''' <summary>
    ''' IntPtr is as wide as a native pointer, so it carries handles unchanged between managed code
    ''' and native calls. It holds IntPtr.Zero until a handle is stored.
    ''' </summary>
    Dim hEvent As IntPtr  'Global variable that stores the Event handle
    Dim rtnObject As Integer 'A return value which should be zero if succesfull
    ''' <summary>
    ''' This second handle field is separate from hEvent, so each handle can be set, tested against
    ''' IntPtr.Zero and released on its own.
    ''' </summary>
    Dim hEvent_UI_Measure As IntPtr  'Global variable that stores the Event handle
    Dim rtnObject_UI_Measure As Integer 'A return value which should be zero if succesfull

    ''' <summary>
    ''' Window message numbers from WM_USER (&amp;H400) upward are free for private use within a
    ''' window class; define private messages as WM_USER plus an offset.
    ''' </summary>
    Const WM_USER = &H400
    ''' <summary>
    ''' The minimum splash time spans 10000 / 200 = 50 update intervals.
    ''' </summary>
    Private Const kSplashUpdateInterval_ms As Integer = 200
    ''' <summary>
    ''' Both constants are Integer milliseconds, so 10000 means ten seconds. Const values are fixed
    ''' when the program is built, and changing one needs a rebuild.
    ''' </summary>
    Private Const kMinAmountOfSplashTime_ms As Integer = 10000

#End Region

    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents lblOldNoise1 As System.Windows.Forms.Label
    Friend WithEvents lblBigLatLong As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' When nothing is selected, SelectedIndex is -1 and SelectedItem is Nothing, so code reading
    ''' these combo boxes must handle -1 before using the index.
    ''' </summary>
    Friend WithEvents ComboBoxMode As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxBW As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' TextBox.Text is always a String. CInt on it raises InvalidCastException for non-numeric text
    ''' and rounds halves to even, so "2.5" gives 2 and "3.5" gives 4.
    ''' </summary>
    Friend WithEvents tboxCycleTime As System.Windows.Forms.TextBox
    Friend WithEvents tboxField As System.Windows.Forms.TextBox
    Friend WithEvents tboxStation As System.Windows.Forms.TextBox
    Friend WithEvents tboxStationInc As System.Windows.Forms.TextBox
    Friend WithEvents tboxLineInc As System.Windows.Forms.TextBox
    Friend WithEvents tboxLine As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxReadTime As System.Windows.Forms.ComboBox
    Friend WithEvents btnLineUP As System.Windows.Forms.Button
    Friend WithEvents btnLineDWN As System.Windows.Forms.Button
    Friend WithEvents btnStationUP As System.Windows.Forms.Button
    Friend WithEvents btnStationDWN As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when a file was chosen. FileName should be read only
    ''' after checking for that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label56 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share a parent container are mutually exclusive: checking one of them
    ''' clears the others.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tboxBaseField As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSensorSep As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' CheckedChanged fires when code sets Checked as well as when the user taps the box, so
    ''' setting Checked inside its own handler runs the handler again.
    ''' </summary>
    Friend WithEvents CheckBoxUsingGPS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAutoStationInc As System.Windows.Forms.CheckBox
    Friend WithEvents PanelNumSensor1And2 As System.Windows.Forms.Panel
    Friend WithEvents btnClearGraphic As System.Windows.Forms.Button
    Friend WithEvents ComboBoxScaleGraphic As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, one handler at a time, so a slow Tick in
    ''' any of these timers holds up the others and all screen updates.
    ''' </summary>
    Friend WithEvents TimerPaintGraph As System.Windows.Forms.Timer
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGraphData As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpenDataFile As System.Windows.Forms.Button
    Friend WithEvents txtSurvayName As System.Windows.Forms.TextBox
    Friend WithEvents txtOperatorName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Forms Timer raises Tick only while Enabled is True, at about the Interval in milliseconds.
    ''' Setting Enabled to False stops further ticks but does not end a Tick already running.
    ''' </summary>
    Friend WithEvents TimerMeasur As System.Windows.Forms.Timer
    Friend WithEvents lblNoise1 As System.Windows.Forms.Label
    Friend WithEvents lblNumH2 As System.Windows.Forms.Label
    Friend WithEvents lblNumH1 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblGrad12 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblStationYLon As System.Windows.Forms.Label
    Friend WithEvents lblGrad34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblNumH4 As System.Windows.Forms.Label
    Friend WithEvents lblNumH3 As System.Windows.Forms.Label
    Friend WithEvents lblNoise2 As System.Windows.Forms.Label
    Friend WithEvents PanelNumSensor3And4 As System.Windows.Forms.Panel
    Friend WithEvents lblLineXLat As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMapNav As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveNewSetup As System.Windows.Forms.Button
    Friend WithEvents txtAltitude As System.Windows.Forms.TextBox
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxLineDir As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxStationDir As System.Windows.Forms.ComboBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnStartGPS As System.Windows.Forms.Button
    Friend WithEvents txtBoxUTC As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxLat As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxLong As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxAlt As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxHDOP As System.Windows.Forms.TextBox
    Friend WithEvents txtBoxSat As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because Tick handlers run on the UI thread, a handler here may update controls directly. A
    ''' blocking wait inside it stops both the screen and the other timers.
    ''' </summary>
    Friend WithEvents TimerGPS As System.Windows.Forms.Timer
    Friend WithEvents txtBoxGPSOut As System.Windows.Forms.TextBox
    Friend WithEvents lblUTC As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGPSCOO As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnNav2 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxWAAS As System.Windows.Forms.CheckBox
    Friend WithEvents btnOpenWpFile As System.Windows.Forms.Button
    Friend WithEvents btnTextReader As System.Windows.Forms.Button
    Friend WithEvents btnOpenMapFile As System.Windows.Forms.Button
    Friend WithEvents CheckBoxGPSMAPView As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A PictureBox keeps a reference to the Image assigned to it. Disposing that Bitmap while it
    ''' is still assigned makes the next repaint fail.
    ''' </summary>
    Friend WithEvents PictureBoxGPSview As System.Windows.Forms.PictureBox
    Friend WithEvents btnOpenMapInfo As System.Windows.Forms.Button
    Friend WithEvents pbTurnRight As System.Windows.Forms.PictureBox
    Friend WithEvents pbTurnLeft As System.Windows.Forms.PictureBox
    Friend WithEvents pbStraightUp As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrived As System.Windows.Forms.PictureBox
    Friend WithEvents btnMeasure As System.Windows.Forms.Button
    Friend WithEvents btnFileMeasureMap As System.Windows.Forms.Button
    Friend WithEvents btnNavThreshold As System.Windows.Forms.Button
    Friend WithEvents pbArrivedg As System.Windows.Forms.PictureBox
    Friend WithEvents pbStraightUpg As System.Windows.Forms.PictureBox
    Friend WithEvents pbTurnLeftg As System.Windows.Forms.PictureBox
    Friend WithEvents pbTurnRightg As System.Windows.Forms.PictureBox
    Friend WithEvents pbReversedg As System.Windows.Forms.PictureBox
    Friend WithEvents pbReversed As System.Windows.Forms.PictureBox
    Friend WithEvents PanelGrfSensor1And2 As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents PanelGrfSensor3And4 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents lblGraphH1 As System.Windows.Forms.Label
    Friend WithEvents lblGraphH2 As System.Windows.Forms.Label
    Friend WithEvents lblGraphH4 As System.Windows.Forms.Label
    Friend WithEvents lblGraphH3 As System.Windows.Forms.Label
    Friend WithEvents lblGraphGrad12 As System.Windows.Forms.Label
    Friend WithEvents lblGraphNoise1 As System.Windows.Forms.Label
    Friend WithEvents lblGraphNoise2 As System.Windows.Forms.Label
    Friend WithEvents lblGraphGrad34 As System.Windows.Forms.Label
    Friend WithEvents btnPPS As System.Windows.Forms.Button
    Friend WithEvents btnPPSCheck As System.Windows.Forms.Button
    Friend WithEvents btnInitMag As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pbHankR As System.Windows.Forms.PictureBox
    Friend WithEvents btnGridSet As System.Windows.Forms.Button
    ''' <summary>
    ''' TimerInfo is one more Forms timer on the same UI thread, so its Tick waits whenever
    ''' TimerMeasur, TimerGPS or TimerPaintGraph is still running a handler.
    ''' </summary>
    Friend WithEvents TimerInfo As System.Windows.Forms.Timer
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtFlash As System.Windows.Forms.TextBox
    Friend WithEvents txtDram As System.Windows.Forms.TextBox
    Friend WithEvents txtCmag As System.Windows.Forms.TextBox
    Friend WithEvents txtOS As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxExtGPS As System.Windows.Forms.CheckBox
    Friend WithEvents btnEnterNotes As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxNoteDefs As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Hiding or showing a Panel through Visible hides or shows every control inside it, so
    ''' PanelNoteEntry and its buttons change visibility together.
    ''' </summary>
    Friend WithEvents PanelNoteEntry As System.Windows.Forms.Panel
    Friend WithEvents btnRecordNote As System.Windows.Forms.Button
    Friend WithEvents btnCancelNote As System.Windows.Forms.Button
    Friend WithEvents btnTimeDate As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents btnGraphicRecall As System.Windows.Forms.Button
    Friend WithEvents ComboBoxExtBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents btnUserGuide As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside Minimum to Maximum raises an exception. With the default range of 0 to
    ''' 100, a Byte such as Contrast can reach 255 and must be scaled first.
    ''' </summary>
    Friend WithEvents ProgressBarContrast As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBarBL As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents PanelOldNumSensor1And2 As System.Windows.Forms.Panel
    Friend WithEvents lblOldGrad12 As System.Windows.Forms.Label
    Friend WithEvents lblOldNoise12 As System.Windows.Forms.Label
    Friend WithEvents lblOldNumH1 As System.Windows.Forms.Label
    Friend WithEvents lblOldNumH2 As System.Windows.Forms.Label
    Friend WithEvents pbHank2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbHank3 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelTrace As System.Windows.Forms.Panel
    Friend WithEvents lblTraceScl As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtGPSOffset As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtboxgpsqual As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxNoFile As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' While the soft input panel is shown it covers the bottom of the screen; VisibleDesktop gives
    ''' the area still free.
    ''' </summary>
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxUseKeys As System.Windows.Forms.CheckBox
    Friend WithEvents lblOffCourse As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtboxdZ As System.Windows.Forms.TextBox
    Friend WithEvents txtboxdX As System.Windows.Forms.TextBox
    Friend WithEvents txtboxdY As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    ''' <summary>
    ''' Items in a ComboBox are indexed from 0, so SelectedIndex n refers to the n+1-th entry added
    ''' to Items.
    ''' </summary>
    Friend WithEvents ComboBoxEllipsoid As System.Windows.Forms.ComboBox
    Friend WithEvents CBAutoDataBackup As System.Windows.Forms.CheckBox
    Friend WithEvents BtnWpMode As System.Windows.Forms.Button
    ''' <summary>
    ''' Setting a Label's Text makes the label repaint on the UI thread. Updates made from another
    ''' thread have to pass through Invoke.
    ''' </summary>
    Friend WithEvents lblMemFreeCF As System.Windows.Forms.Label
    Friend WithEvents lblMemFreeDram As System.Windows.Forms.Label
    Friend WithEvents btnEraseCF As System.Windows.Forms.Button
    Friend WithEvents btnEraseDram As System.Windows.Forms.Button
    Friend WithEvents CheckBoxHC As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxHipChain As System.Windows.Forms.TextBox
    Friend WithEvents ButLinePlus As System.Windows.Forms.Button
    Friend WithEvents ButLineMinus As System.Windows.Forms.Button
    Friend WithEvents PictureSTDWN As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' PictureSTDWN and PictureSTUP are plain PictureBox controls. Taps on them arrive through
    ''' their Click events, like a Button, when a handler is attached.
    ''' </summary>
    Friend WithEvents PictureSTUP As System.Windows.Forms.PictureBox

End Class
