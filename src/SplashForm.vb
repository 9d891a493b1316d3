Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The start-up screen. StartSplash runs it on its own thread; each update interval it steps
    ''' its bar, and once kMinAmountOfSplashTime_ms have passed it closes and clears Form1's splash
    ''' field so the main window paints. It draws no text, and Main builds Form1 only once it is up:
    ''' fontconfig, under libgdiplus, is not safe to use from two UI threads at once.
    ''' </summary>
    Private Class SplashForm
        Inherits System.Windows.Forms.Form

        Private WithEvents UpdateTimer As New System.Windows.Forms.Timer
        Private Progress As New ProgressBar
        Private ShownAt As Integer
        Public Shared ReadOnly Up As New System.Threading.ManualResetEvent(False)

        Public Sub New(ByVal updateInterval_ms As Integer)
            Me.Text = "ENVI CS"
            Me.FormBorderStyle = FormBorderStyle.None
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(320, 120)
            Me.BackColor = Color.Cyan
            Progress.SetBounds(20, 90, 280, 16)
            Progress.Maximum = kMinAmountOfSplashTime_ms \ updateInterval_ms
            Me.Controls.Add(Progress)
            UpdateTimer.Interval = updateInterval_ms
            ShownAt = GetTickCount()
            UpdateTimer.Enabled = True
        End Sub

        Private Sub UpdateTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateTimer.Tick
            If Progress.Value < Progress.Maximum Then Progress.Value += 1
            If GetTickCount() - ShownAt >= kMinAmountOfSplashTime_ms Then
                UpdateTimer.Enabled = False
                Me.Close()
            End If
        End Sub

        Private Sub SplashForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            Up.Set()
        End Sub

        Private Sub SplashForm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
            splash = Nothing
            For Each f As Form In Application.OpenForms
                If TypeOf f Is Form1 Then f.BeginInvoke(New MethodInvoker(AddressOf f.Refresh))
            Next
        End Sub
    End Class

End Class
