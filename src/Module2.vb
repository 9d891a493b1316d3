' Collects module-wide declarations in the same partial Module2 that holds the Comm class: Windows
' CE core library calls for errors, ticks, local time, cursors, windows, events, keys and hot
' keys, and the exports of two native helper libraries. GPSDATA is the record many of those
' exports receive by reference, so the native side can read and update the caller's copy, and its
' layout must match what that side expects. The public arrays and counters are module-level state
' that any code in the program can reach.
Imports System.Runtime.InteropServices

Partial Module Module2
    ''' <summary>
    ''' Returns the error code of the calling thread's most recent failed native call, so it is only
    ''' meaningful when read right after that call.
    ''' </summary>
    Declare Function GetLastError Lib "coredll" () As Integer
    ''' <summary>
    ''' Counts milliseconds since the device started as an Int32, which turns negative after
    ''' 2147483648 ms, about 24.9 days.
    ''' </summary>
    Declare Function GetTickCount Lib "coredll" () As Integer

    ''' <summary>
    ''' Both arrays hold 401 elements, indexes 0 through 400, because a VB bound names the last
    ''' index.
    ''' </summary>
    Public wpoints(400) As Double
    Public wpXY(400) As Integer
    Public idlastwpXY As Integer
    Private st As String

    ''' <summary>
    ''' lpPoints is ByRef, so the native call receives an address rather than a value, with npoint
    ''' as the count that goes with it.
    ''' </summary>
    Declare Function polyLine Lib "Mgdraw.lib" Alias "polyLine" (ByVal ghandle As Int32, ByRef lpPoints As Int32, ByVal npoint As Int32) As Int32

    ''' <summary>
    ''' Several exports take this structure ByRef, so member order and types form a layout shared
    ''' with native code; adding, removing or retyping a member moves every member after it.
    ''' </summary>
    Public Structure GPSDATA
        Dim UTC_Hour, _
               UTC_Min, _
               UTC_Sec, _
                UTC_Milsec As Int32

        Dim Lat As Double
        Dim Lon As Double
        Dim easting As Double
        Dim northing As Double
        Dim utmXZone As Int32
        Dim utmYZone As Int32

        Dim H1 As Double
        Dim H2 As Double
        Dim H3 As Double
        Dim H4 As Double
        Dim Noise As Double
        Dim OffTrack As Int32
        Dim DistanceLeft As Int32
        Dim lat1 As Double
        Dim lon1 As Double
        Dim lat2 As Double
        Dim lon2 As Double
        Dim hCom1H1H2 As Int32
        Dim hGPSComm As Int32
        Dim hCom3H3H4 As Int32

        Dim NumOfSensors As Int32
        Dim FileUTMOrLL As Int32
        Dim FlagsDLLOut As Int32
        Dim MeasureThreadAlive As Int32
        Dim ThreadInterval As Int32
        Dim ValidReading As Int32
        ''' <summary>
        ''' These three are 4-byte Singles among Int32 and Double members, a size the shared native
        ''' layout depends on.
        ''' </summary>
        Dim Line, Station, Station_inc As Single
        Dim AutoSTinc, MagMode, CycleTime As Int32
        Dim BackFromSleep, UsingGPS As Int32
        Dim Datum As Int32
        Dim dX As Int32
        Dim dY As Int32
        Dim dZ As Int32
        Dim FreeMemory As Int32
        Dim DivBy As Int32

        Dim hUI_Measure As Int32

    End Structure

    Public Structure GPSLOCALTD
        Dim LOC_Hour, _
            LOC_Min, _
            LOC_Sec, _
            Year, _
            Month, _
            Day As Int32

    End Structure


    ''' <summary>
    ''' Mirrors the native SYSTEMTIME as eight 16-bit fields in the order GetLocalTime fills them,
    ''' so wDayOfWeek sits between wMonth and wDay.
    ''' </summary>
    Public Structure SYSTEMTIME
        Dim wYear As Int16
        Dim wMonth As Int16
        Dim wDayOfWeek As Int16
        Dim wDay As Int16
        Dim wHour As Int16
        Dim wMinute As Int16
        Dim wSecond As Int16
        Dim wMilliseconds As Int16
    End Structure

    Public Structure MAPINFO
        Dim NumOfWp As Int32
        Dim SizeX As Int32
        Dim SizeY As Int32
        Dim TLEasting As Double
        Dim TLNorthing As Double
        Dim ResX As Double
        Dim ResY As Double
    End Structure

    Public Structure LASTHEADERINFO
        Dim Survay As String
        Dim [Operator] As String
        Dim BaseField As String
        Dim Rate As String
        Dim BandWith As String
        Dim MagMode As String
        Dim CycleTime As String
        Dim Year As Int32
        Dim Month As Int32
        Dim Day As Int32
        Dim GPSOffset As String
        Dim GridLat As String
        Dim GridLong As String
        Dim GridAlt As String

        Dim NSensor As Boolean
    End Structure

    ''' <summary>
    ''' Fills the SYSTEMTIME passed by reference with the device's local date and time.
    ''' </summary>
    Declare Function GetLocalTime Lib "coredll" (ByRef lpSystemTime As SYSTEMTIME) As Int32
    ''' <summary>
    ''' Returns a cursor handle that SetCursor accepts.
    ''' </summary>
    Declare Function LoadCursor Lib "coredll.dll" (ByVal zeroValue As Int32, ByVal cursorID As Int32) As Int32
    Declare Function SetCursor Lib "coredll.dll" (ByVal cursorHandle As Int32) As Int32
    Declare Function LoadCursorFromFile Lib "coredll.dll" (ByVal lpBuffer As String) As Int32
    Declare Function FindWindow Lib "coredll" Alias "FindWindowW" (ByVal lpClassName As String, ByVal lpWindowName As String) As Int32
    Declare Function SendMessage Lib "coredll" Alias "SendMessageW" (ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32

    ''' <summary>
    ''' Returns an IntPtr, the type both wait functions take, so event handles can be gathered
    ''' straight into the array WaitForMultipleObjects expects.
    ''' </summary>
    Declare Function CreateEvent Lib "coredll.dll" Alias "CreateEvent" (ByVal lpSecurityAttributes As Int32, ByVal isManualReset As Boolean, ByVal initialState As Boolean, ByVal name As String) As IntPtr
    ''' <summary>
    ''' With bWaitAll False, a return value below nCount is the array index of the signalled handle,
    ''' counting from 0; dwMilliseconds bounds the wait.
    ''' </summary>
    Declare Function WaitForMultipleObjects Lib "coredll.dll" Alias "WaitForMultipleObjects" (ByVal nCount As UInteger, ByVal [handles] As IntPtr(), ByVal bWaitAll As Boolean, ByVal dwMilliseconds As Int32) As Int32

    ''' <summary>
    ''' A negative result, meaning the top bit of the Short is set, shows the key is down at the
    ''' time of the call.
    ''' </summary>
    Declare Function GetAsyncKeyState Lib "coredll.dll" (ByVal vkey As Int32) As Short
    ''' <summary>
    ''' A registration stays in force until UnregisterHotKey is called with the same window and id.
    ''' </summary>
    Declare Function RegisterHotKey Lib "coredll.dll" Alias "RegisterHotKey" (ByVal hWnd As IntPtr, ByVal id As Int32, ByVal fsModifiers As Int32, ByVal vk As Int32) As Boolean
    Declare Function UnregisterHotKey Lib "coredll.dll" Alias "UnregisterHotKey" (ByVal hWnd As IntPtr, ByVal id As Int32) As Int32
    Declare Function GetCapture Lib "coredll.dll" () As IntPtr
    Declare Function WaitForSingleObject Lib "coredll.dll" Alias "WaitForSingleObject" (ByVal handle As IntPtr, ByVal milliseconds As Int32) As Int32
    Declare Function GetEventData Lib "coredll.dll" (ByVal handle As IntPtr) As Int32

    'Declare communication with our dll
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaCheckDataReadyForUI")> _
    Public Function SelreliaCheckDataReadyForUI() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSyncAndResumeDataThreadFromUI")> _
    Public Function SelreliaSyncAndResumeDataThreadFromUI() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaZeroFileHandle")> _
    Public Function SelreliaZeroFileHandle() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaRamCheck")> _
    Public Function SelreliaRamCheck() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaStorageCardInfo")> _
    Public Function SelreliaStorageCardInfo() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaGlobalMemStatus")> _
    Public Function SelreliaGlobalMemStatus() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaMemoryFull")> _
    Public Function SelreliaMemoryFull() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSetAppearance")> _
    Public Function SelreliaSetAppearance() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaTabUpDown")> _
    Public Function SelreliaTabUpDown(ByVal key As Int32) As Int32
    End Function
    ''' <summary>
    ''' Imported from the second library; it receives the Single array as a pointer to its first
    ''' element along with a separate point count.
    ''' </summary>
    <DllImport("QuickContour.dll", EntryPoint:="SelreliaContour")> _
    Public Function SelreliaContour(ByVal Byvalscatp As Single(), ByVal no_point As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSetCursor")> _
    Public Function SelreliaSetCursor(ByVal X As Int32, ByVal Y As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaIncStation")> _
    Public Function SelreliaIncStation() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaIncLine")> _
    Public Function SelreliaIncLine() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaBlockKbd")> _
    Public Function SelreliaBlockKbd() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaRunAudio")> _
    Public Function SelreliaRunAudio(ByVal x As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaStopAndGoRead")> _
    Public Function SelreliaStopAndGoRead() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaStartSleepControlThread")> _
    Public Function SelreliaStartSleepControlThread(ByVal x As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="HookEXT_INT")> _
    Public Function HookEXT_INT(ByVal x As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="HookHipChain_INT")> _
    Public Function HookHipChain_INT() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="KillHipChain_INT")> _
    Public Function KillHipChain_INT() As Int32
    End Function

    <DllImport("FastCom1.dll", EntryPoint:="SelreliaUTMToLatLonWGS84")> _
    Public Function SelreliaUTMToLatLonWGS84() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaUTMToLatLon")> _
    Public Function SelreliaUTMToLatLon() As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSyncToRTC")> _
    Public Function SelreliaSyncToRTC() As Int32
    End Function
    ''' <summary>
    ''' This and the five imports after it take GPSDATA ByRef, so the native code works on the
    ''' caller's own structure and any change it makes is seen after the call returns.
    ''' </summary>
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSetSetupInfo")> _
    Public Function SelreliaSetSetupInfo(ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaGetDataInfo")> _
    Public Function SelreliaGetDataInfo(ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaStartMeasureThread")> _
    Public Function SelreliaStartMeasureThread(ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaLatLonToUTM")> _
    Public Function SelreliaLatLonToUTM(ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaReadGPS")> _
    Public Function SelreliaReadGPS(ByVal x As Int32, ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaGPSNavError")> _
    Public Function SelreliaGPSNavError(ByRef GPSx As GPSDATA) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaMathTest")> _
    Public Function SelreliaMathTest(ByVal x As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaSetupGPS")> _
    Public Function SelreliaSetupGPS(ByVal hFile As Int32, ByVal gpscom As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaOpenFile")> _
    Public Function SelreliaOpenFile(ByVal lpBuffer As String) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaReadMag")> _
    Public Function SelreliaReadMag(ByVal hFile As Int32) As Int32
    End Function
    ''' <summary>
    ''' Also takes GPSDATA ByRef, together with hFile and chanel.
    ''' </summary>
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaGetMagValues")> _
    Public Function SelreliaGetMagValues(ByVal hFile As Int32, ByRef GPSx As GPSDATA, ByVal chanel As Int32) As Int32
    End Function
    ''' <summary>
    ''' A Byte array is passed as a pointer to its first element, so nbytes is the only size the
    ''' native side receives.
    ''' </summary>
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaWriteFile")> _
    Public Function SelreliaWriteFile(ByVal data As Byte(), ByVal nbytes As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaCloseFile")> _
    Public Function SelreliaCloseFile(ByVal hFileOpen As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaGetLatLon")> _
    Public Function SelreliaGetLatLon(ByVal field As Byte()) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaForth2")> _
    Public Function SelreliaForth2(ByVal field As Byte(), ByVal x As Int32) As Int32
    End Function
    <DllImport("FastCom1.dll", EntryPoint:="SelreliaForth")> _
    Public Function SelreliaForth(ByVal field As Byte(), ByVal x As Int32) As Int32
    End Function
End Module
