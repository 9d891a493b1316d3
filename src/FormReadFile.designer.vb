<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReadFile
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents txtboxReadFile As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtboxReadFile = New System.Windows.Forms.TextBox
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.btnNextBlockRead = New System.Windows.Forms.Button
        '
        'txtboxReadFile
        '
        Me.txtboxReadFile.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtboxReadFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtboxReadFile.Location = New System.Drawing.Point(8, 8)
        Me.txtboxReadFile.Multiline = True
        Me.txtboxReadFile.ReadOnly = True
        Me.txtboxReadFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtboxReadFile.Size = New System.Drawing.Size(616, 400)
        Me.txtboxReadFile.Text = ""
        Me.txtboxReadFile.WordWrap = False
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenFile.Location = New System.Drawing.Point(480, 24)
        Me.btnOpenFile.Size = New System.Drawing.Size(112, 88)
        Me.btnOpenFile.Text = "Open File"
        '
        'btnNextBlockRead
        '
        Me.btnNextBlockRead.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnNextBlockRead.Location = New System.Drawing.Point(480, 120)
        Me.btnNextBlockRead.Size = New System.Drawing.Size(112, 88)
        Me.btnNextBlockRead.Text = "Next Page"
        '
        'FormReadFile
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(634, 432)
        Me.Controls.Add(Me.btnNextBlockRead)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.txtboxReadFile)
        Me.Text = "Text File Reader"

    End Sub
    Friend WithEvents btnNextBlockRead As System.Windows.Forms.Button
End Class
