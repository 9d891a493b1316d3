<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNavKey
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNavThreshold As System.Windows.Forms.TextBox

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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColor As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxNavONLY As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbHankR As System.Windows.Forms.PictureBox
    Friend WithEvents pbHank2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbHank3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxTrace As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOffCourse As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNavKey))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNavThreshold = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxColor = New System.Windows.Forms.ComboBox
        Me.CheckBoxNavONLY = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbHankR = New System.Windows.Forms.PictureBox
        Me.pbHank2 = New System.Windows.Forms.PictureBox
        Me.pbHank3 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.CheckBoxTrace = New System.Windows.Forms.CheckBox
        Me.CheckBoxOffCourse = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.Text = "Off Course Threshold:"
        '
        'txtNavThreshold
        '
        Me.txtNavThreshold.Location = New System.Drawing.Point(176, 16)
        Me.txtNavThreshold.Name = "txtNavThreshold"
        Me.txtNavThreshold.Size = New System.Drawing.Size(88, 23)
        Me.txtNavThreshold.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.Text = "Path Color:"
        '
        'ComboBoxColor
        '
        Me.ComboBoxColor.Items.Add("Cyan")
        Me.ComboBoxColor.Items.Add("Black")
        Me.ComboBoxColor.Items.Add("Red")
        Me.ComboBoxColor.Items.Add("Yellow")
        Me.ComboBoxColor.Items.Add("Green")
        Me.ComboBoxColor.Items.Add("Blue")
        Me.ComboBoxColor.Location = New System.Drawing.Point(176, 40)
        Me.ComboBoxColor.Name = "ComboBoxColor"
        Me.ComboBoxColor.Size = New System.Drawing.Size(88, 23)
        Me.ComboBoxColor.TabIndex = 2
        '
        'CheckBoxNavONLY
        '
        Me.CheckBoxNavONLY.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxNavONLY.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxNavONLY.Name = "CheckBoxNavONLY"
        Me.CheckBoxNavONLY.Size = New System.Drawing.Size(224, 24)
        Me.CheckBoxNavONLY.TabIndex = 3
        Me.CheckBoxNavONLY.Text = "  Nav. ONLY (no-measurement)"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(8, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.Text = "Nav.Icons:"
        '
        'pbHankR
        '
        Me.pbHankR.Image = CType(resources.GetObject("pbHankR.Image"), System.Drawing.Image)
        Me.pbHankR.Location = New System.Drawing.Point(128, 110)
        Me.pbHankR.Name = "pbHankR"
        Me.pbHankR.Size = New System.Drawing.Size(10, 10)
        '
        'pbHank2
        '
        Me.pbHank2.Image = CType(resources.GetObject("pbHank2.Image"), System.Drawing.Image)
        Me.pbHank2.Location = New System.Drawing.Point(160, 110)
        Me.pbHank2.Name = "pbHank2"
        Me.pbHank2.Size = New System.Drawing.Size(10, 10)
        '
        'pbHank3
        '
        Me.pbHank3.Image = CType(resources.GetObject("pbHank3.Image"), System.Drawing.Image)
        Me.pbHank3.Location = New System.Drawing.Point(192, 110)
        Me.pbHank3.Name = "pbHank3"
        Me.pbHank3.Size = New System.Drawing.Size(10, 10)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(224, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.Text = "NONE"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(128, 134)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(16, 20)
        Me.RadioButton1.TabIndex = 7
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(160, 134)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(16, 20)
        Me.RadioButton2.TabIndex = 6
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(192, 134)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(16, 20)
        Me.RadioButton3.TabIndex = 5
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(232, 134)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(16, 20)
        Me.RadioButton4.TabIndex = 4
        '
        'CheckBoxTrace
        '
        Me.CheckBoxTrace.Checked = True
        Me.CheckBoxTrace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTrace.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxTrace.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxTrace.Name = "CheckBoxTrace"
        Me.CheckBoxTrace.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxTrace.TabIndex = 8
        Me.CheckBoxTrace.Text = "  H1 trace"
        '
        'CheckBoxOffCourse
        '
        Me.CheckBoxOffCourse.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxOffCourse.Location = New System.Drawing.Point(8, 64)
        Me.CheckBoxOffCourse.Name = "CheckBoxOffCourse"
        Me.CheckBoxOffCourse.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxOffCourse.TabIndex = 0
        Me.CheckBoxOffCourse.Text = "  Off Course View"
        '
        'FormNavKey
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(290, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckBoxOffCourse)
        Me.Controls.Add(Me.txtNavThreshold)
        Me.Controls.Add(Me.ComboBoxColor)
        Me.Controls.Add(Me.CheckBoxNavONLY)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.CheckBoxTrace)
        Me.Controls.Add(Me.pbHankR)
        Me.Controls.Add(Me.pbHank2)
        Me.Controls.Add(Me.pbHank3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Location = New System.Drawing.Point(250, 50)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNavKey"
        Me.Text = "Navigation Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
