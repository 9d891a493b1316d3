''' <summary>
''' Form that puts the focus on the navigation threshold box when loaded.
''' </summary>
Public Class FormNavKey

    Private Sub FormNavKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNavThreshold.Focus()
    End Sub
End Class
