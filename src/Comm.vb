' Drives a serial port through the Windows CE core library: the property setters check and store
' port number, baud rate, parity, data bits, stop bits, queue sizes and read timeout in private
' fields, and setting PortOpen to True hands all of them to Open, which creates the handle and
' writes the settings into the driver. Input and Output then move ASCII text through that handle.
' mintHandle is the one piece of shared state, holding -1 whenever the port is closed, and Close
' always returns -1 so each caller stores its result back there. Apart from CommPort, which closes
' the port, a changed setting reaches the driver only at the next Open.
Imports System.Runtime.InteropServices

Partial Module Module2

    Public Class Comm

        ''' <summary>
        ''' Passed to ReadFile, though CreateFile is called with a flags argument of 0, so the
        ''' handle does no overlapped I/O; the sequential layout keeps the five fields in declared
        ''' order for the native side.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)> _
        Private Class OVERLAPPED
            Public Internal As Integer
            Public InternalHigh As Integer
            Public Offset As Integer
            Public OffsetHigh As Integer
            Public hEvent As Integer
        End Class

        ''' <summary>
        ''' Laid out in the order SetCommTimeouts reads, since Open passes it by reference; Open
        ''' fills ReadTotalTimeoutConstant from Timeout and sets every other member to 0.
        ''' </summary>
        Private Structure COMMTIMEOUTS
            Public ReadIntervalTimeout As Integer
            Public ReadTotalTimeoutMultiplier As Integer
            Public ReadTotalTimeoutConstant As Integer
            Public WriteTotalTimeoutMultiplier As Integer
            Public WriteTotalTimeoutConstant As Integer
        End Structure

        ''' <summary>
        ''' GetCommState fills this structure and SetCommState reads it back in Open, so member
        ''' order and sizes decide which native bytes each member covers; reordering or resizing one
        ''' shifts every member after it.
        ''' </summary>
        Private Structure DCB
            Public DCBlength As Integer
            Public BaudRate As Integer
            ' The native DCB packs its flags into one DWORD of bit fields: fBinary is bit 0,
            ' fParity 1, fOutxCtsFlow 2, fOutxDsrFlow 3, fDtrControl 4-5, fDsrSensitivity 6,
            ' fTXContinueOnXoff 7, fOutX 8, fInX 9, fErrorChar 10, fNull 11, fRtsControl 12-13,
            ' fAbortOnError 14 and fDummy2 the rest.
            Public fBitFields As Integer
            Public wReserved As Short
            Public XonLim As Short
            Public XoffLim As Short
            Public ByteSize As Byte
            Public Parity As Byte
            Public StopBits As Byte
            Public XonChar As Char
            Public XoffChar As Char
            Public ErrorChar As Char
            Public EofChar As Char
            Public EvtChar As Char
            Public wReserved1 As Short
        End Structure

        ''' <summary>
        ''' Reads the driver's current settings, so Open only needs to change the members it cares
        ''' about before writing them back.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="GetCommState")> _
        Private Shared Function GetCommState _
          (ByVal hCommDev As Integer, _
           ByRef lpDCB As DCB) _
           As Integer
        End Function

        ''' <summary>
        ''' Public along with the PURGE_ constants, so code holding CommID can also discard bytes
        ''' queued in the driver.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="PurgeComm")> _
        Public Shared Function PurgeComm(ByVal hFile As Integer, _
            ByVal dwFlags As Integer) As Integer
        End Function

        <DllImport("Coredll", EntryPoint:="SetCommState")> _
        Private Shared Function SetCommState _
          (ByVal hFile As Integer, _
           ByRef lpDCB As DCB) _
           As Integer
        End Function

        <DllImport("Coredll", EntryPoint:="SetCommTimeouts")> _
        Private Shared Function SetCommTimeouts _
          (ByVal hFile As Integer, _
           ByRef lpCommTimeouts As COMMTIMEOUTS) _
           As Integer
        End Function

        ''' <summary>
        ''' Requests the driver's receive and transmit queue sizes in bytes; Open passes InputLen
        ''' and OutputLen here.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="SetupComm")> _
        Private Shared Function SetupComm _
          (ByVal hFile As Integer, _
           ByVal dwInQueue As Integer, _
           ByVal dwOutQueue As Integer) _
           As Integer
        End Function

        <DllImport("Coredll", EntryPoint:="CloseHandle")> _
        Private Shared Function CloseHandle _
          (ByVal hObject As Integer) _
           As Integer
        End Function

        ''' <summary>
        ''' Public, and returns the handle as an Integer that is -1 on failure, the value every open
        ''' check in this class compares against.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="CreateFile")> _
        Public Shared Function CreateFile(ByVal lpFileName As String, _
                                          ByVal dwDesiredAccess As Integer, _
                                          ByVal dwShareMode As Integer, _
                                          ByVal lpSecurityAttributes As Integer, _
                                          ByVal dwCreationDisposition As Integer, _
                                          ByVal dwFlagsAndAttributes As Integer, _
                                          ByVal hTemplateFile As Integer) _
                                          As Integer
        End Function

        ''' <summary>
        ''' lpNumberOfBytesRead is ByRef, so Input learns how many of the requested bytes actually
        ''' arrived before the read returned.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="ReadFile")> _
        Private Shared Function ReadFile _
          (ByVal hFile As Integer, _
           ByVal lpBuffer() As Byte, _
           ByVal nNumberOfBytesToRead As Integer, _
           ByRef lpNumberOfBytesRead As Integer, _
           ByRef lpOverlapped As OVERLAPPED) _
           As Integer
        End Function

        ''' <summary>
        ''' lpNumberOfBytesWritten is ByRef, so the call sets the caller's byte-count variable.
        ''' </summary>
        <DllImport("Coredll", EntryPoint:="WriteFile")> _
        Private Shared Function WriteFile _
          (ByVal hFile As Integer, _
           ByVal lpBuffer() As Byte, _
           ByVal nNumberOfBytesToWrite As Integer, _
           ByRef lpNumberOfBytesWritten As Integer, _
           ByVal lpOverlapped As OVERLAPPED) _
           As Integer
        End Function

        'CreateFile Definitions
        Private Const GENERIC_READ As Integer = &H80000000
        Private Const GENERIC_WRITE As Integer = &H40000000
        Private Const OPEN_EXISTING As Integer = 3
        Private Const OPEN_ALWAYS As Integer = 4
        Private Const CREATE_NEW As Integer = 1
        Private Const CREATE_ALWAYS As Integer = 2
        Private Const FILE_SHARE_READ As Integer = &H1
        Private Const FILE_SHARE_WRITE As Integer = &H2
        ''' <summary>
        ''' Besides marking a failed CreateFile, -1 is the closed state of mintHandle throughout the
        ''' class.
        ''' </summary>
        Private Const INVALID_HANDLE_VALUE As Integer = -1

        'PurgeComm Definitions (C++ Header Constants)
        Public Const PURGE_TXCLEAR As Integer = &H4
        Public Const PURGE_RXCLEAR As Integer = &H8

        'DCB Definitions
        Private Const STOPBITS_10 As Byte = &H0
        Private Const STOPBITS_15 As Byte = &H1
        Private Const STOPBITS_20 As Byte = &H2
        ''' <summary>
        ''' ByteSize in the DCB is the literal bit count, so each of these codes equals the number
        ''' it names.
        ''' </summary>
        Private Const DATABITS_5 As Byte = 5
        Private Const DATABITS_6 As Byte = 6
        Private Const DATABITS_7 As Byte = 7
        Private Const DATABITS_8 As Byte = 8
        ''' <summary>
        ''' These follow the native DCB parity codes: none 0, odd 1, even 2, mark 3, space 4, so the
        ''' letter order in the properties differs from the numeric order.
        ''' </summary>
        Private Const EVENPARITY As Byte = &H2
        Private Const MARKPARITY As Byte = &H3
        Private Const NOPARITY As Byte = &H0
        Private Const ODDPARITY As Byte = &H1
        Private Const SPACEPARITY As Byte = &H4
        ''' <summary>
        ''' The BaudRate setter accepts exactly these fifteen rates; the five-argument constructor
        ''' stores whatever it is given.
        ''' </summary>
        Private Const CBR_110 As Integer = 110
        Private Const CBR_300 As Integer = 300
        Private Const CBR_600 As Integer = 600
        Private Const CBR_1200 As Integer = 1200
        Private Const CBR_2400 As Integer = 2400
        Private Const CBR_4800 As Integer = 4800
        Private Const CBR_9600 As Integer = 9600
        Private Const CBR_14400 As Integer = 14400
        Private Const CBR_19200 As Integer = 19200
        Private Const CBR_38400 As Integer = 38400
        Private Const CBR_56000 As Integer = 56000
        Private Const CBR_57600 As Integer = 57600
        Private Const CBR_115200 As Integer = 115200
        Private Const CBR_128000 As Integer = 128000
        Private Const CBR_256000 As Integer = 256000

        'WaitCommEvent Definitions
        Private Const EV_RXCHAR As Integer = &H1

        ''' <summary>
        ''' Public, so outside code can read or overwrite it; the class treats -1 as closed and any
        ''' other value as a live handle.
        ''' </summary>
        Public mintHandle As Integer
        Public Property BaudRate() As Integer
            Get
                Return mintBaudRate
            End Get
            Set(ByVal Value As Integer)
                ' An exact match is required: 9600 is stored, while 9601 throws and keeps the
                ' previous rate. Either way, an open port keeps running at its old rate until Open
                ' runs again.
                If Value = CBR_110 Or Value = CBR_300 Or Value = CBR_600 Or _
                   Value = CBR_1200 Or Value = CBR_2400 Or Value = CBR_4800 Or _
                   Value = CBR_9600 Or Value = CBR_14400 Or Value = CBR_19200 Or _
                   Value = CBR_38400 Or Value = CBR_56000 Or Value = CBR_57600 Or _
                   Value = CBR_115200 Or Value = CBR_128000 Or Value = CBR_256000 Then
                    mintBaudRate = Value
                Else
                    Throw New Exception("Invalid baud rate.")
                End If
            End Set
        End Property
        ''' <summary>
        ''' Returns the raw handle for native calls such as PurgeComm, or -1 while the port is
        ''' closed.
        ''' </summary>
        Public ReadOnly Property CommID() As Integer
            Get
                Return mintHandle
            End Get
        End Property
        Public Property CommPort() As Integer
            Get
                Return mintPort
            End Get
            Set(ByVal Value As Integer)
                ' Outside 1 to 16 it throws before mintPort or the handle is touched.
                If Value < 1 Or Value > 16 Then
                    Throw New Exception("Invalid port number")
                End If
                ' The number is stored before the probe, so if the probe fails the new number
                ' stays and the port is left closed.
                mintPort = Value
                ' An open port is closed first, so the probe below never takes its handle's place.
                mintHandle = Close(mintHandle)
                ' Port 11 is opened through a device path, while every other number uses the COMn:
                ' form; for example, 3 becomes COM3:.
                If Me.mintPort = 11 Then
                    mintHandle = CreateFile("\$device\COM11", GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, 0, 0)
                Else
                    mintHandle = CreateFile("COM" & mintPort.ToString & ":", GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, 0, 0)
                End If
                ' The share mode of 0 asks for exclusive access, and any failure to create the
                ' handle is reported with the in-use message.
                If mintHandle = INVALID_HANDLE_VALUE Then
                    Throw New Exception("Port is already in use.")
                End If
                ' The probe handle is released at once, so setting CommPort leaves the port closed
                ' and PortOpen must be set to True to use it.
                mintHandle = Close(mintHandle)
            End Set
        End Property
        Public Property DataBits() As Integer
            Get
                ' Every write to mbytDataBits stores one of these four codes, so one case always
                ' matches.
                Select Case mbytDataBits
                    Case DATABITS_5
                        Return 5
                    Case DATABITS_6
                        Return 6
                    Case DATABITS_7
                        Return 7
                    Case DATABITS_8
                        Return 8
                End Select
            End Get
            Set(ByVal Value As Integer)
                Select Case Value
                    Case 5
                        mbytDataBits = DATABITS_5
                    Case 6
                        mbytDataBits = DATABITS_6
                    Case 7
                        mbytDataBits = DATABITS_7
                    Case 8
                        mbytDataBits = DATABITS_8
                    Case Else
                        Throw New Exception("Invalid number of data bits.")
                End Select
            End Set
        End Property
        ''' <summary>
        ''' Sets the receive queue size passed to SetupComm at the next open and the default count
        ''' for Input; no range is checked.
        ''' </summary>
        Public Property InputLen() As Integer
            Get
                Return mintRXBufferSize
            End Get
            Set(ByVal Value As Integer)
                mintRXBufferSize = Value
            End Set
        End Property
        ''' <summary>
        ''' Used only as the transmit queue size passed to SetupComm at the next open.
        ''' </summary>
        Public Property OutputLen() As Integer
            Get
                Return mintTXBufferSize
            End Get
            Set(ByVal Value As Integer)
                mintTXBufferSize = Value
            End Set
        End Property
        Public Property Parity() As String
            Get
                Select Case mbytParity
                    Case EVENPARITY
                        Return "E"
                    Case MARKPARITY
                        Return "M"
                    Case NOPARITY
                        Return "N"
                    Case ODDPARITY
                        Return "O"
                    Case SPACEPARITY
                        Return "S"
                End Select
            End Get
            Set(ByVal Value As String)
                ' Only the first character counts and case is ignored, so "even" and "e" both give
                ' even parity, while an empty string throws.
                If Len(Value) > 1 Then Value = Value.Substring(0, 1)
                Value = UCase(Value)
                Select Case Value
                    Case "E"
                        mbytParity = EVENPARITY
                    Case "M"
                        mbytParity = MARKPARITY
                    Case "N"
                        mbytParity = NOPARITY
                    Case "O"
                        mbytParity = ODDPARITY
                    Case "S"
                        mbytParity = SPACEPARITY
                    Case Else
                        Throw New Exception("Invalid parity attribute.")
                End Select
            End Set
        End Property
        Public Property PortOpen() As Boolean
            Get
                ' Reports only whether a handle is held, which is all mintHandle records.
                If mintHandle = INVALID_HANDLE_VALUE Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Open returns -1 instead of throwing when the number is not positive or the
                    ' handle cannot be created, so a failed open shows only when PortOpen is read
                    ' back.
                    mintHandle = Open(mintPort, mintBaudRate, mbytParity, mbytDataBits, mbytStopBits, mintTXBufferSize, mintRXBufferSize, mintTimeout)
                Else
                    mintHandle = Close(mintHandle)
                End If
            End Set
        End Property
        Public Property StopBits() As Integer
            Get
                ' The property counts differently from the DCB code: StopBits 1 is one stop bit, 2
                ' stores STOPBITS_15 for one and a half, and 3 stores STOPBITS_20 for two.
                Select Case mbytStopBits
                    Case STOPBITS_10
                        Return 1
                    Case STOPBITS_15
                        Return 2
                    Case STOPBITS_20
                        Return 3
                End Select
            End Get
            Set(ByVal Value As Integer)
                Select Case Value
                    Case 1
                        mbytStopBits = STOPBITS_10
                    Case 2
                        mbytStopBits = STOPBITS_15
                    Case 3
                        mbytStopBits = STOPBITS_20
                    Case Else
                        Throw New Exception("Invalid number of stop bits.")
                End Select
            End Set
        End Property
        ''' <summary>
        ''' Milliseconds used by Open as the total read timeout, so with the default of 5 a read
        ''' that gets fewer bytes than it asked for returns after about 5 ms.
        ''' </summary>
        Public Property Timeout() As Integer
            Get
                Return mintTimeout
            End Get
            Set(ByVal Value As Integer)
                mintTimeout = Value
            End Set
        End Property
        ''' <summary>
        ''' A number of 0 reads up to InputLen bytes, and the string holds the bytes that came. When
        ''' the port is closed nothing is read and the function returns Nothing. Bytes above &amp;H7F
        ''' decode as "?".
        ''' </summary>
        Public Function Input(Optional ByVal number As Integer = 0) _
           As String

            Dim intRetVal As Integer
            Dim intBytesRead As Integer
            Dim udtOverlap As OVERLAPPED
            Dim asc As New System.Text.ASCIIEncoding()

            intBytesRead = 0
            If number = 0 Then number = mintRXBufferSize
            If mintHandle <> INVALID_HANDLE_VALUE Then
                ' The receive buffer is reallocated on every call to exactly number bytes,
                ' matching the count handed to ReadFile.
                ReDim mbytRxBuffer(number - 1)
                udtOverlap = New OVERLAPPED

                ' ReadFile returns once number bytes have arrived or the Timeout total has passed;
                ' a timeout still returns nonzero, giving a shorter or empty string rather than an
                ' error.
                intRetVal = ReadFile(mintHandle, _
                                mbytRxBuffer, _
                                number, _
                                intBytesRead, _
                                udtOverlap)
                ' A failed read closes the port and then throws.
                If intRetVal = 0 Then
                    mintHandle = Close(mintHandle)
                    Throw New Exception("Error reading COM:" & mintPort)
                Else
                    ' Only the first intBytesRead bytes are decoded, so the unfilled tail of the
                    ' buffer never reaches the caller.
                    Return asc.GetString(mbytRxBuffer, 0, intBytesRead)
                End If
            End If
        End Function

        ''' <summary>
        ''' Defaults are port 2 at 19200 baud, no parity, 8 data bits, one stop bit, 1000-byte
        ''' queues and a 5 ms read timeout, with the port closed until PortOpen is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            mintHandle = INVALID_HANDLE_VALUE
            mintPort = 2
            mbytParity = NOPARITY
            mbytDataBits = DATABITS_8
            mbytStopBits = STOPBITS_10
            mintBaudRate = CBR_19200
            mintRXBufferSize = 1000
            mintTXBufferSize = 1000
            mintTimeout = 5
        End Sub

        ''' <summary>
        ''' Unlike the property setters, this constructor checks nothing and never probes the port.
        ''' Port and baud are stored as given, and parity matches only upper-case E, M, O or S,
        ''' otherwise becoming none. Data bits other than 5, 6 or 7 become 8, and stop bits other
        ''' than 2 or 3 become one.
        ''' </summary>
        Public Sub New(ByVal port As Integer, ByVal baudrate As Integer, ByVal parity As String, ByVal databits As Integer, ByVal stopbits As Integer)
            MyBase.New()
            mintHandle = INVALID_HANDLE_VALUE
            mintPort = 2
            mbytParity = NOPARITY
            mbytDataBits = DATABITS_8
            mbytStopBits = STOPBITS_10
            mintBaudRate = CBR_19200
            mintRXBufferSize = 1000
            mintTXBufferSize = 1000
            mintTimeout = 5

            mintPort = port
            mintBaudRate = baudrate
            Select Case parity
                Case "E"
                    mbytParity = EVENPARITY
                Case "M"
                    mbytParity = MARKPARITY
                Case "O"
                    mbytParity = ODDPARITY
                Case "S"
                    mbytParity = SPACEPARITY
                Case Else
                    mbytParity = NOPARITY
            End Select
            Select Case databits
                Case 5
                    mbytDataBits = DATABITS_5
                Case 6
                    mbytDataBits = DATABITS_6
                Case 7
                    mbytDataBits = DATABITS_7
                Case Else
                    mbytDataBits = DATABITS_8
            End Select
            Select Case stopbits
                Case 2
                    mbytStopBits = STOPBITS_15
                Case 3
                    mbytStopBits = STOPBITS_20
                Case Else
                    mbytStopBits = STOPBITS_10
            End Select
        End Sub

        ''' <summary>
        ''' Encodes the text as ASCII, so characters above 127 go out as "?", and sends it in one
        ''' WriteFile call; while the port is closed the text is dropped without an error.
        ''' </summary>
        Public Sub Output(ByVal Value As String)
            Dim intRetVal As Integer

            Dim intBytesWritten As Integer = 0
            Dim udtOverlap As OVERLAPPED = Nothing
            Dim intBytesToWrite As Integer = 0
            Dim asc As New System.Text.ASCIIEncoding()

            If mintHandle <> INVALID_HANDLE_VALUE Then
                mbytTxBuffer = asc.GetBytes(Value)
                intBytesToWrite = mbytTxBuffer.Length

                intRetVal = WriteFile(mintHandle, _
                                mbytTxBuffer, _
                                intBytesToWrite, _
                                intBytesWritten, _
                             udtOverlap)

            End If
        End Sub

        ''' <summary>
        ''' When the port is open, sends a fixed run of fourteen zero bytes through the same
        ''' WriteFile call that Output uses; nothing is sent while closed.
        ''' </summary>
        Public Sub OutputReset(ByVal Value As String)
            Dim intRetVal As Integer

            Dim intBytesWritten As Integer = 0
            Dim udtOverlap As OVERLAPPED = Nothing
            Dim intBytesToWrite As Integer = 0

            Dim sbytTxBuffer() As Byte = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
            If mintHandle <> INVALID_HANDLE_VALUE Then
                intBytesToWrite = sbytTxBuffer.Length
                intRetVal = WriteFile(mintHandle, _
                                sbytTxBuffer, _
                                intBytesToWrite, _
                                intBytesWritten, _
                             udtOverlap)

            End If
        End Sub

        ''' <summary>
        ''' Works in the order purge, read the current state, adjust and write it back, size the
        ''' queues, then set timeouts, and returns the new handle or -1 for PortOpen to store.
        ''' </summary>
        Private Function Open(ByVal port As Integer, _
                              ByVal baudrate As Integer, _
                              ByVal parity As Byte, _
                              ByVal databits As Byte, _
                              ByVal stopbits As Byte, _
                              ByVal txbuffersize As Integer, _
                              ByVal rxbuffersize As Integer, _
                              ByVal timeout As Integer) As Integer

            Dim handle As Integer = INVALID_HANDLE_VALUE
            Dim intRetVal As Integer
            Dim udtDCB As DCB
            Dim udtComTmOut As COMMTIMEOUTS

            ' A port number of 0 or less skips everything and returns -1.
            If port > 0 Then
                If handle = INVALID_HANDLE_VALUE Then
                    ' The handle this object already holds is closed first, because with exclusive
                    ' access it would otherwise make the new CreateFile fail.
                    mintHandle = Me.Close(mintHandle)
                Else
                    Return (INVALID_HANDLE_VALUE)
                End If
                If port = 11 Then
                    handle = CreateFile("\$device\COM11", GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, 0, 0)
                Else
                    handle = CreateFile("COM" & port.ToString & ":", GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, 0, 0)
                End If


                If handle <> INVALID_HANDLE_VALUE Then
                    ' It discards anything already queued before the port is configured.
                    intRetVal = PurgeComm(handle, PURGE_TXCLEAR Or PURGE_RXCLEAR)
                    ' Reading the state first keeps members not set below, such as XonLim and
                    ' XoffLim, at the driver's values.
                    intRetVal = GetCommState(handle, udtDCB)
                    ' Binary mode, with no parity checking and no hardware or XON/XOFF flow
                    ' control. DTR and RTS control are both 0.
                    ' fBinary and fTXContinueOnXoff are 1; bits 1 to 14 otherwise are 0.
                    udtDCB.fBitFields = (udtDCB.fBitFields And Not &H7FFF) Or &H1 Or &H80
                    udtDCB.StopBits = stopbits
                    udtDCB.ByteSize = databits
                    udtDCB.Parity = parity
                    udtDCB.BaudRate = baudrate
                    udtDCB.XonChar = Microsoft.VisualBasic.Chr(1)

                    intRetVal = SetCommState(handle, udtDCB)
                    intRetVal = SetupComm(handle, rxbuffersize, txbuffersize)
                    udtComTmOut.ReadIntervalTimeout = 0
                    udtComTmOut.ReadTotalTimeoutMultiplier = 0
                    ' With interval and multiplier at 0, the read limit is a flat Timeout
                    ' milliseconds per ReadFile call, however many bytes were requested.
                    udtComTmOut.ReadTotalTimeoutConstant = timeout
                    udtComTmOut.WriteTotalTimeoutMultiplier = 0
                    ' Both write values at 0 means writes run with no total timeout.
                    udtComTmOut.WriteTotalTimeoutConstant = 0
                    intRetVal = SetCommTimeouts(handle, udtComTmOut)
                Else
                    handle = INVALID_HANDLE_VALUE
                End If
            Else
                handle = INVALID_HANDLE_VALUE
            End If
            Return (handle)
        End Function

        ''' <summary>
        ''' Always returns -1, so callers write handle = Close(handle) to release the handle and
        ''' mark it closed in one step; a handle already at -1 is left alone.
        ''' </summary>
        Private Function Close(ByVal handle As Integer) As Integer
            If Not handle = INVALID_HANDLE_VALUE Then
                Dim intRetVal As Integer = CloseHandle(handle)
                If intRetVal < 0 Then
                    Throw New Exception("Unable to close serial port.")
                End If
            End If
            Return (INVALID_HANDLE_VALUE)
        End Function

        ''' <summary>
        ''' These hold the native DCB codes, not the counts or letters the properties return.
        ''' </summary>
        Private mbytParity, mbytDataBits, mbytStopBits As Byte
        Private mintPort, mintBaudRate, mintRXBufferSize, mintTXBufferSize As Integer
        Private mintTimeout As Integer
        Private mbytTxBuffer() As Byte
        ''' <summary>
        ''' Reallocated by each Input call and kept until the next one.
        ''' </summary>
        Private mbytRxBuffer() As Byte


    End Class

End Module
