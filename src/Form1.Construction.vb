' Sets up the main form's fields, its constructor and a splash screen. The fields hold pens,
' serial port objects, a keypad thread and a measurement thread; the threads are created here but
' not started. The constructor times InitializeComponent with GetTickCount, keeps any error code
' from GetLastError and then sets a caption listing the function keys.
Option Strict Off
Option Explicit On 
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.Win32
Imports Registry
Imports CesiumMag.Crc16
Imports System.Threading
Imports System.Text


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Shared splash As SplashForm = Nothing

    Public Event KeyEvent As KeyEventEventHandler
    Public Event MeasurEvent As MeasurEventEventHandler

    Protected WithEvents TabPage2 As System.Windows.Forms.TabPage

    Dim Nform As New FormNavKey ' - test keybd

    Dim CBitmapFile As New ImageEditor.BitmapFile

    Dim CReg As New Registry.Registry

    Friend WithEvents MapFile As New System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Each delegate is bound to its worker method when the form is built; a Thread object can be
    ''' started only once.
    ''' </summary>
    Dim myThreadDelegate As New ThreadStart(AddressOf SelreliaReadKeypad)
    Dim myKeyPadThread As New Thread(myThreadDelegate)
    Dim myUI_MeasureThreadDelegate As New ThreadStart(AddressOf UI_Measure)
    Dim myUI_MeasureThread As New Thread(myUI_MeasureThreadDelegate)

    Dim Line As String = ""
    Dim Station As String = ""

    Dim objEncoder As New ASCIIEncoding

    Dim GPSComm As New Module2.Comm
    Dim NewComm1 As New Module2.Comm
    Dim NewComm3 As New Module2.Comm

    Dim myPen As New System.Drawing.Pen(System.Drawing.Color.Red)
    Dim myPen2 As New System.Drawing.Pen(System.Drawing.Color.DarkBlue)
    Dim myPen3 As New System.Drawing.Pen(System.Drawing.Color.DarkBlue)
    Dim myPen4 As New System.Drawing.Pen(System.Drawing.Color.DarkGreen)
    Dim myPen5 As New System.Drawing.Pen(System.Drawing.Color.Magenta)
    Dim myPen6 As New System.Drawing.Pen(System.Drawing.Color.Cyan)

    ''' <summary>
    ''' Trace scale factors go up by powers of ten: index 0 gives 1 and index 5 gives 100000.
    ''' </summary>
    Dim TraceScaleArr() As Double = {1, 10, 100, 1000, 10000, 100000}


    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.

        et = GetTickCount()
        ' Failures here are caught and not rethrown, so construction goes on with a partly built
        ' form.
        Try
            InitializeComponent()
        Catch
            err = GetLastError()
        End Try
        ' et now holds the milliseconds spent in InitializeComponent.
        et = GetTickCount - et

        Me.Text = "ENVI CS                  F1: TAB  F4: BACKUP  F6: MEASURE"

    End Sub

    Public Shared Sub StartSplash()
        splash = New SplashForm(kSplashUpdateInterval_ms)
        ' Application.Run blocks the caller's thread until the splash form closes.
        Application.Run(splash)
    End Sub
 

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents PanelGraph As System.Windows.Forms.Panel
    Protected WithEvents TabPage4 As System.Windows.Forms.TabPage
    Protected WithEvents TabPage5 As System.Windows.Forms.TabPage
End Class
