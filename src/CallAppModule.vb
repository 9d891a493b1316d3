' Starts a native executable through CoreDll.dll and blocks until it exits. The shared
' CreateProcess wrapper calls the native CreateProcess, which fills a ProcessInfo with the new
' process and thread handles. The wrapper then waits on the process handle and closes both
' handles. CallMyApp passes an empty command line.
Option Strict On
Option Explicit On 

Module CallAppModule

    Public Class CallApp
        Public Shared Function CreateProcess(ByVal ExeName As String, ByVal CmdLine As String, _
                                             ByVal pi As ProcessInfo) As Boolean

            ' -1 is the wait interval meaning no time limit.
            Dim TimeOut As Integer = -1
            Dim bRetn As Integer
            ' A wait result equal to 0 means the process handle became signaled.
            Dim WaitSignal As Integer = 0
            Dim Failed As Boolean

            If pi Is Nothing Then
                ' pi is passed ByVal, so a replacement object is seen only inside this call.
                pi = New ProcessInfo
            End If
            ' Bounds 0 to 128 give 129 zeroed bytes, passed as the startup-info buffer.
            Dim lpStartupInfo(128) As Byte

            bRetn = CreateProcess(ExeName, CmdLine, IntPtr.Zero, IntPtr.Zero, _
                                        0, 0, IntPtr.Zero, IntPtr.Zero, _
                                        lpStartupInfo, pi)
            ' A zero native return means no process was created, so False is returned without
            ' waiting.
            If bRetn = 0 Then
                Failed = False
            Else

                bRetn = WaitForSingleObject(pi.hProcess, TimeOut)
                ' Handles are closed only after the wait, which needs hProcess open.
                Call CloseHandle(pi.hThread)
                Call CloseHandle(pi.hProcess)

                If WaitSignal <> bRetn Then
                    Failed = False
                Else
                    Failed = True
                End If
            End If

            Return Failed
        End Function
        Public Declare Function CreateProcess Lib "CoreDll.dll" _
                            (ByVal imageName As String, _
                             ByVal cmdLine As String, _
                             ByVal lpProcessAttributes As IntPtr, _
                             ByVal lpThreadAttributes As IntPtr, _
                             ByVal boolInheritHandles As Integer, _
                             ByVal dwCreationFlags As Integer, _
                             ByVal lpEnvironment As IntPtr, _
                             ByVal lpszCurrentDir As IntPtr, _
                             ByVal si As Byte(), _
                             ByVal pi As ProcessInfo) As Integer

        Public Declare Function WaitForSingleObject Lib "CoreDll.dll" _
                           (ByVal Handle As IntPtr, _
                            ByVal Wait As Integer) As Integer

        Public Declare Function GetLastError Lib "CoreDll.dll" () As Integer

        Public Declare Function CloseHandle Lib "CoreDll.dll" _
                        (ByVal Handle As IntPtr) As Integer


        Public Function CallMyApp(ByVal AppPath As String) As Boolean
            Dim mypi As New ProcessInfo
            CallMyApp = CreateProcess(AppPath, "", mypi)

        End Function
        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Public Class ProcessInfo
            Public hProcess As IntPtr
            Public hThread As IntPtr
            Public ProcessId As Integer
            Public ThreadId As Integer
        End Class

    End Class
End Module
