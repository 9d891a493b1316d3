''' <summary>
''' Handles window messages for the form it is given. For WM_HOTKEY it compares the WParam ID, as a
''' decimal string, against 100 and 200 to show F2 or F3 notices. Every message is then passed to
''' the base WndProc.
''' </summary>
Public Class MsgWindow
    Inherits Microsoft.WindowsCE.Forms.MessageWindow
    Public Const WM_CUSTOMMSG As Integer = 1024
    Public Const WM_HOTKEY As Integer = &H312
    Private msgform As Form1

    Public Sub New(ByVal msgform As Form1)
        Me.msgform = msgform
    End Sub

    Protected Overrides Sub WndProc(ByRef msg As Microsoft.WindowsCE.Forms.Message)


        Select Case msg.Msg


            Case WM_HOTKEY

                Dim ID As IntPtr = msg.WParam
                Select Case ID.ToString

                    Case "100"
                        MessageBox.Show("You pressed F2 key ")
                    Case "200"
                        MessageBox.Show("You pressed F3 key ")
                End Select

        End Select
        MyBase.WndProc(msg)

    End Sub

End Class
