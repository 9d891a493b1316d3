''' <summary>
''' Reads comma-separated samples from a text file and plots one chosen column as a scrolling trace,
''' one pixel column per line, on an off-screen bitmap that the panel copies when it paints. Opening
''' a file stores a StreamReader in a shared field, and a double-click on the panel reads from it
''' until the end of the file or until 635 samples have been drawn. Each double-click clears the
''' plot and fills the x, y and z arrays by sample index. Mouse movement then reports the stored
''' values for the pixel column under the pointer.
''' </summary>
Public Class FormGraphicRecall

    Private myPen1 As New Pen(Color.DarkBlue)
    Private myPen2 As New Pen(Color.DarkGreen)
    Private F1xstart, F1ystart, F1xend, F1yend, i As Integer
    Private G1xstart, G1ystart, G1xend, G1yend As Integer

    Private F2xstart, F2ystart, F2xend, F2yend As Integer
    Private G2xstart, G2ystart, G21xend, G2yend As Integer

    Private h1, h2, h3, h4 As String
    Public grf As Graphics
    Public bitmap As Bitmap

    Private sr As System.IO.StreamReader
    Private txtFile As New OpenFileDialog
    Dim x(636), y(636), z(636) As Double

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The bitmap keeps the panel's size at construction, so every drawing call and the Paint
        ' handler share one fixed canvas.
        bitmap = New Bitmap(PanelGraph.Size.Width, PanelGraph.Size.Height)
        grf = Graphics.FromImage(bitmap)
        HInit()
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click


        txtFile.Filter = "Text Files (*.txt)|*.txt"
        If System.IO.Directory.Exists("\DiskOnChip\DataBackup") Then

            txtFile.InitialDirectory = "\DiskOnChip\DataBackup"

        End If
        If txtFile.ShowDialog() = DialogResult.Cancel Then Exit Sub
        If txtFile.FileName = "" Then Exit Sub
        ' Any reader left from an earlier file is closed before its field is replaced.
        If sr IsNot Nothing Then sr.Close()
        sr = New System.IO.StreamReader(txtFile.FileName)

    End Sub

    Private Sub PanelGraph_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelGraph.Paint
        e.Graphics.DrawImage(bitmap, 0, 0)
    End Sub
    ''' <summary>
    ''' Int floors, so the result lies in [0, 1) even for negative input; with scale 10 and num -3,
    ''' -0.3 minus -1 gives 0.7.
    ''' </summary>
    Public Function GetFraction(ByVal num As Double) As Double
        Dim d1 As Double
        d1 = num / Convert.ToDecimal(ComboBoxScaleGraphic.Text)
        d1 -= Int(d1)
        GetFraction = d1
    End Function

    ''' <summary>
    ''' Fix truncates toward zero, so the sign is kept and the result lies in (-1, 1); with scale 10
    ''' and num -3 the result is -0.3.
    ''' </summary>
    Public Function GetFractionPM(ByVal num As Double) As Double
        Dim d1 As Double
        d1 = num / Convert.ToDecimal(ComboBoxScaleGraphic.Text)
        d1 -= Fix(d1)
        GetFractionPM = d1
    End Function

    Function HInit()

        'if there is new \ unitialized setup
        ' erases everything in panel and resets it up
        F1ystart = PanelGraph.Size.Height * 0.5
        G1ystart = PanelGraph.Size.Height * 0.5
        G2ystart = PanelGraph.Size.Height * 0.5
        F2ystart = PanelGraph.Size.Height * 0.5

        F1xstart = 0
        G1xstart = 0
        G2xstart = 0
        F1xstart = 0

        ' The fill, the border and the horizontal midline are drawn into the bitmap, and the
        ' Invalidate below shows them.
        grf.FillRectangle(Brushes.Cyan, 0, 0, PanelGraph.Size.Width, PanelGraph.Size.Height)
        grf.DrawRectangle(myPen2, 1, 1, PanelGraph.Size.Width - 2, PanelGraph.Size.Height - 2)
        grf.DrawLine(myPen2, 0, F1ystart, PanelGraph.Size.Width - 1, F1ystart)

        PanelGraph.Invalidate()


    End Function

    Private Sub btnClearGraphic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearGraphic.Click
        HInit()
    End Sub

    Private Sub btnNewFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFile.Click
        PanelScopeSetup.Enabled = True
        ' The closed reader stays in the field, so the next double-click sees its BaseStream is
        ' Nothing and asks for a file.
        If sr Is Nothing = False Then
            sr.Close()
        End If

    End Sub

    Private Sub PanelGraph_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelGraph.DoubleClick

        If sr Is Nothing OrElse sr.BaseStream Is Nothing Then
            ' A closed reader is let go, so the pointer leaves the prompt in place.
            sr = Nothing
            StatusBar1.Text = "MUST OPEN FILE"
            Exit Sub
        End If
        Dim ss, s() As String
        Dim i, z1 As Integer
        Dim rect1 As Rectangle

        PanelScopeSetup.Enabled = False
        i = 0

        HInit()
        Application.DoEvents()
        Try
            While (True)
                ss = sr.ReadLine

                ' At end of file ReadLine returns Nothing and this line throws, so the loop ends
                ' through the empty Catch; comment lines starting with "/" are skipped.
                If ss.Chars(0) = "/" Then Continue While

                s = Split(ss, ",")


                ' Set the parameters based on which data is selected

                If s.Length = 8 Then
                    ' Rows with seven or eight fields keep the selectable columns from index 4,
                    ' and shorter rows keep them from index 2.
                    h1 = s(ComboBoxGraphData.SelectedIndex + 4)
                End If
                If s.Length = 7 Then
                    h1 = s(ComboBoxGraphData.SelectedIndex + 4)
                End If
                If s.Length < 7 Then
                    h1 = s(ComboBoxGraphData.SelectedIndex + 2)
                End If

                ' End set
                F1xend = F1xstart + 1

                Select Case ComboBoxGraphData.SelectedIndex

                    Case 0, 1
                        ' With a height of 200 and a fraction of 0.25, this gives 49, and the flip
                        ' below gives 150, so larger fractions sit higher.
                        F1yend = (GetFraction(Convert.ToDouble(h1))) * PanelGraph.Size.Height - 1
                        F1yend = PanelGraph.Size.Height - 1 - F1yend

                    Case 2
                        ' A signed fraction is scaled around the midline; with a height of 201 and
                        ' a fraction of -0.5, this gives -50 and the next line gives 150.
                        F1yend = (GetFractionPM(Convert.ToDouble(h1))) * (PanelGraph.Size.Height - 1) * 0.5
                        F1yend = (PanelGraph.Size.Height - 1) * 0.5 - F1yend

                End Select

                grf.DrawLine(myPen1, F1xstart, F1ystart, F1xend, F1yend)

                rect1.Y = 0
                rect1.Height = PanelGraph.Size.Height - 1
                ' Only a 2-pixel strip ending at the new column is repainted, which keeps each
                ' step cheap while DoEvents lets it show.
                rect1.X = F1xend - 2
                rect1.Width = 2

                If rect1.X < 0 Then rect1.X = 0
                PanelGraph.Invalidate(rect1)

                F1xstart = F1xend
                F1ystart = F1yend

                i = i + 1

                ' A field starting with "*" has no value, so the previous sample's x and y are
                ' reused.
                If s(0).Chars(0) = "*" Then
                    x(i) = x(i - 1)
                    y(i) = y(i - 1)
                Else
                    x(i) = Convert.ToDouble(s(0))
                    z1 = s(1).Length - 1
                    ' The loop uses the field Me.i as its counter, so the local i still indexes
                    ' the arrays; any "*" in the second field reuses the previous y.
                    For Me.i = 0 To z1
                        If s(1).Chars(Me.i) = "*" Then
                            y(i) = y(i - 1)
                            GoTo aa
                        End If
                    Next
                    y(i) = Convert.ToDouble(s(1))
                End If
aa:

                ' Sample i is stored at index i, which is also the pixel column where its segment
                ' ends, so MouseMove can look it up by e.X.
                z(i) = Convert.ToDouble(h1)
                Application.DoEvents()
                If ss Is Nothing Or i = 635 Then Exit While

            End While
        Catch

        End Try

        PanelGraph.Invalidate()
        PanelScopeSetup.Enabled = True
        ' The stream is closed only at end of file, so after a full screen of 635 samples the next
        ' double-click carries on from the next unread line; after the end it asks for a file.
        If ss Is Nothing = True Then sr.Close()
    End Sub

    Private Sub PanelGraph_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelGraph.MouseMove

        ' Until a file is open the status keeps its message.
        If sr Is Nothing Then Exit Sub
        ' Only columns inside the 637-element arrays are shown; unread slots show zero or values
        ' left from a previous read.
        If e.X < 0 Or e.X > x.Length - 1 Then Exit Sub
        StatusBar1.Text = "X:  " + Convert.ToString(x(e.X)) + "       Y:  " + _
            Convert.ToString(y(e.X)) + "      Z:  " + Convert.ToString(z(e.X))


    End Sub

    Private Sub FormGraphicRecall_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If sr Is Nothing Then Exit Sub
        sr.Close()
    End Sub
End Class
