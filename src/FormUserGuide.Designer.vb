<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUserGuide
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnMeasureGraphic = New System.Windows.Forms.Button
        Me.btnMeasureNumeric = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnGPS = New System.Windows.Forms.Button
        Me.btnDataDump = New System.Windows.Forms.Button
        Me.btnHotKeys = New System.Windows.Forms.Button
        Me.btnMouseFunctions = New System.Windows.Forms.Button
        Me.btnOSUpgrade = New System.Windows.Forms.Button
        Me.btnMapReg = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TextBox1.Location = New System.Drawing.Point(16, 122)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(616, 110)
        Me.TextBox1.TabIndex = 9
        '
        'btnMeasureGraphic
        '
        Me.btnMeasureGraphic.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnMeasureGraphic.Location = New System.Drawing.Point(16, 82)
        Me.btnMeasureGraphic.Name = "btnMeasureGraphic"
        Me.btnMeasureGraphic.Size = New System.Drawing.Size(192, 34)
        Me.btnMeasureGraphic.TabIndex = 6
        Me.btnMeasureGraphic.Text = "Measure Graphic"
        '
        'btnMeasureNumeric
        '
        Me.btnMeasureNumeric.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnMeasureNumeric.Location = New System.Drawing.Point(16, 43)
        Me.btnMeasureNumeric.Name = "btnMeasureNumeric"
        Me.btnMeasureNumeric.Size = New System.Drawing.Size(192, 33)
        Me.btnMeasureNumeric.TabIndex = 3
        Me.btnMeasureNumeric.Text = "Measure Numeric"
        '
        'btnSetup
        '
        Me.btnSetup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSetup.Location = New System.Drawing.Point(16, 8)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(192, 29)
        Me.btnSetup.TabIndex = 0
        Me.btnSetup.Text = "Setup"
        '
        'btnGPS
        '
        Me.btnGPS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGPS.Location = New System.Drawing.Point(224, 8)
        Me.btnGPS.Name = "btnGPS"
        Me.btnGPS.Size = New System.Drawing.Size(192, 29)
        Me.btnGPS.TabIndex = 1
        Me.btnGPS.Text = "GPS"
        '
        'btnDataDump
        '
        Me.btnDataDump.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDataDump.Location = New System.Drawing.Point(424, 8)
        Me.btnDataDump.Name = "btnDataDump"
        Me.btnDataDump.Size = New System.Drawing.Size(192, 29)
        Me.btnDataDump.TabIndex = 2
        Me.btnDataDump.Text = "Retriving Data"
        '
        'btnHotKeys
        '
        Me.btnHotKeys.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnHotKeys.Location = New System.Drawing.Point(224, 43)
        Me.btnHotKeys.Name = "btnHotKeys"
        Me.btnHotKeys.Size = New System.Drawing.Size(192, 33)
        Me.btnHotKeys.TabIndex = 4
        Me.btnHotKeys.Text = "Hot Keys"
        '
        'btnMouseFunctions
        '
        Me.btnMouseFunctions.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnMouseFunctions.Location = New System.Drawing.Point(224, 82)
        Me.btnMouseFunctions.Name = "btnMouseFunctions"
        Me.btnMouseFunctions.Size = New System.Drawing.Size(192, 34)
        Me.btnMouseFunctions.TabIndex = 7
        Me.btnMouseFunctions.Text = "Different Mouse Functions"
        '
        'btnOSUpgrade
        '
        Me.btnOSUpgrade.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOSUpgrade.Location = New System.Drawing.Point(424, 43)
        Me.btnOSUpgrade.Name = "btnOSUpgrade"
        Me.btnOSUpgrade.Size = New System.Drawing.Size(192, 33)
        Me.btnOSUpgrade.TabIndex = 5
        Me.btnOSUpgrade.Text = "New Operating System"
        '
        'btnMapReg
        '
        Me.btnMapReg.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnMapReg.Location = New System.Drawing.Point(424, 82)
        Me.btnMapReg.Name = "btnMapReg"
        Me.btnMapReg.Size = New System.Drawing.Size(192, 34)
        Me.btnMapReg.TabIndex = 8
        Me.btnMapReg.Text = "Map Registry"
        '
        'FormUserGuide
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnGPS)
        Me.Controls.Add(Me.btnDataDump)
        Me.Controls.Add(Me.btnMeasureNumeric)
        Me.Controls.Add(Me.btnHotKeys)
        Me.Controls.Add(Me.btnOSUpgrade)
        Me.Controls.Add(Me.btnMeasureGraphic)
        Me.Controls.Add(Me.btnMouseFunctions)
        Me.Controls.Add(Me.btnMapReg)
        Me.Controls.Add(Me.TextBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormUserGuide"
        Me.Text = "Quick User  Guide"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMeasureGraphic As System.Windows.Forms.Button
    Friend WithEvents btnMeasureNumeric As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnGPS As System.Windows.Forms.Button
    Friend WithEvents btnDataDump As System.Windows.Forms.Button
    Friend WithEvents btnMouseFunctions As System.Windows.Forms.Button
    Friend WithEvents btnOSUpgrade As System.Windows.Forms.Button
    Friend WithEvents btnMapReg As System.Windows.Forms.Button
    Friend WithEvents btnHotKeys As System.Windows.Forms.Button
End Class
