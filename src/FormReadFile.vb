' Pages through a chosen ASCII text file in a text box, fifty lines at a time. Opening a file
' shows its first page and keeps the reader in a form field. Each later next-block click reads on
' from where the reader stopped. Closing the form closes the reader.
Imports System.IO

Public Class FormReadFile
    ''' <summary>
    ''' Kept open between clicks so that each block carries on from the previous position.
    ''' </summary>
    Dim sr As StreamReader
    Dim line As String

    Private Sub btnNextBlockRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextBlockRead.Click
        Dim i As Int32 = 0
        'Read until end of file marker or specific chunk of text

        If sr Is Nothing Then txtboxReadFile.Text = "MUST OPEN THE FILE TO READ FROM" : Exit Sub

        ' Each block replaces the page already shown.
        txtboxReadFile.Text = Nothing
        Do
            line = sr.ReadLine
            i += 1
            txtboxReadFile.Text &= line & vbCrLf
        Loop Until line Is Nothing Or i = 50 'ELSE leave when got one pge
        ' If the file ends exactly on a fifty-line boundary, the marker appears only on the next
        ' click.
        If line Is Nothing Then txtboxReadFile.Text &= "END OF FILE"
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        Dim numlines As Integer
        Dim ofd1 As New OpenFileDialog

        If Directory.Exists("\DiskOnChip\DataBackup") Then
            ofd1.InitialDirectory = "\DiskOnChip\DataBackup"
        Else
            ofd1.InitialDirectory = "\TempMag Data"
        End If
        ofd1.Filter = "Text Files (*.txt)|*.txt"

        ofd1.ShowDialog()

        ' A cancelled dialog leaves FileName empty, so nothing changes.
        If ofd1.FileName = "" Then Exit Sub
        ' Hidden so only one file is opened, and shown again only when reading fails.
        btnOpenFile.Hide()

        numlines = 0
        ' The first page replaces what the box shows.
        txtboxReadFile.Text = Nothing

        Try
            sr = New StreamReader(ofd1.FileName, System.Text.Encoding.ASCII)
            Do
                line = sr.ReadLine
                numlines += 1
                txtboxReadFile.Text &= line & vbCrLf
            Loop Until line Is Nothing Or numlines = 50
        Catch
            txtboxReadFile.Text = "The file could not be read:"
            btnOpenFile.Show()
        End Try

    End Sub

    Private Sub FormReadFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The reader is Nothing when no file was opened.
        If sr IsNot Nothing Then sr.Close()
    End Sub

    Private Sub FormReadFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SelreliaSetCursor(510, 70)
    End Sub
End Class
