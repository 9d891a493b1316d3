' Stand-in for Microsoft.WindowsCE.Forms of the .NET Compact Framework: this host has no soft
' keyboard and no CE message windows, so these only keep the program's calls working.
Namespace Microsoft.WindowsCE.Forms

    ''' <summary>The soft input panel; Enabled is kept, nothing is shown.</summary>
    Public Class InputPanel
        Inherits System.ComponentModel.Component
        Public Property Enabled As Boolean
    End Class

    ''' <summary>A window message as MessageWindow.WndProc receives it.</summary>
    Public Structure Message
        Public Msg As Integer
        Public WParam As IntPtr
    End Structure

    ''' <summary>A message-only window; nothing sends it messages on this host.</summary>
    Public Class MessageWindow
        Protected Overridable Sub WndProc(ByRef m As Message)
        End Sub
    End Class

End Namespace
