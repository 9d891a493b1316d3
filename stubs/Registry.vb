' Stand-in for the handheld's Registry helper library: Form1 only creates one.
Namespace Registry
    Public Class Registry
    End Class
End Namespace
