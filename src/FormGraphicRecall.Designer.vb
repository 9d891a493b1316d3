Partial Public Class FormGraphicRecall
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Public WithEvents PanelGraph As System.Windows.Forms.Panel
    Friend WithEvents PanelScopeSetup As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxScaleGraphic As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxGraphData As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnClearGraphic As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents btnNewFile As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.PanelGraph = New System.Windows.Forms.Panel
        Me.PanelScopeSetup = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBoxScaleGraphic = New System.Windows.Forms.ComboBox
        Me.ComboBoxGraphData = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.btnClearGraphic = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.btnNewFile = New System.Windows.Forms.Button
        Me.PanelScopeSetup.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenFile.Location = New System.Drawing.Point(408, 3)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(78, 24)
        Me.btnOpenFile.TabIndex = 4
        Me.btnOpenFile.Text = "OPEN FILE"
        '
        'PanelGraph
        '
        Me.PanelGraph.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelGraph.Location = New System.Drawing.Point(0, 0)
        Me.PanelGraph.Name = "PanelGraph"
        Me.PanelGraph.Size = New System.Drawing.Size(636, 153)
        '
        'PanelScopeSetup
        '
        Me.PanelScopeSetup.BackColor = System.Drawing.Color.Yellow
        Me.PanelScopeSetup.Controls.Add(Me.btnNewFile)
        Me.PanelScopeSetup.Controls.Add(Me.Label27)
        Me.PanelScopeSetup.Controls.Add(Me.ComboBoxScaleGraphic)
        Me.PanelScopeSetup.Controls.Add(Me.ComboBoxGraphData)
        Me.PanelScopeSetup.Controls.Add(Me.Label25)
        Me.PanelScopeSetup.Controls.Add(Me.btnOpenFile)
        Me.PanelScopeSetup.Controls.Add(Me.btnClearGraphic)
        Me.PanelScopeSetup.Location = New System.Drawing.Point(3, 157)
        Me.PanelScopeSetup.Name = "PanelScopeSetup"
        Me.PanelScopeSetup.Size = New System.Drawing.Size(632, 33)
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(199, 3)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(42, 16)
        Me.Label27.Text = "Scale:"
        '
        'ComboBoxScaleGraphic
        '
        Me.ComboBoxScaleGraphic.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxScaleGraphic.Items.Add("0.1")
        Me.ComboBoxScaleGraphic.Items.Add("1")
        Me.ComboBoxScaleGraphic.Items.Add("10")
        Me.ComboBoxScaleGraphic.Items.Add("100")
        Me.ComboBoxScaleGraphic.Items.Add("1000")
        Me.ComboBoxScaleGraphic.Items.Add("10000")
        Me.ComboBoxScaleGraphic.Items.Add("100000")
        Me.ComboBoxScaleGraphic.Location = New System.Drawing.Point(247, 3)
        Me.ComboBoxScaleGraphic.Name = "ComboBoxScaleGraphic"
        Me.ComboBoxScaleGraphic.Size = New System.Drawing.Size(88, 19)
        Me.ComboBoxScaleGraphic.TabIndex = 1
        '
        'ComboBoxGraphData
        '
        Me.ComboBoxGraphData.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxGraphData.Items.Add("H1")
        Me.ComboBoxGraphData.Items.Add("H2/Noise")
        Me.ComboBoxGraphData.Items.Add("Noise")
        Me.ComboBoxGraphData.Location = New System.Drawing.Point(80, 3)
        Me.ComboBoxGraphData.Name = "ComboBoxGraphData"
        Me.ComboBoxGraphData.Size = New System.Drawing.Size(104, 19)
        Me.ComboBoxGraphData.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(16, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 16)
        Me.Label25.Text = "Graph:"
        '
        'btnClearGraphic
        '
        Me.btnClearGraphic.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClearGraphic.Location = New System.Drawing.Point(492, 3)
        Me.btnClearGraphic.Name = "btnClearGraphic"
        Me.btnClearGraphic.Size = New System.Drawing.Size(52, 24)
        Me.btnClearGraphic.TabIndex = 5
        Me.btnClearGraphic.Text = "CLEAR"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 190)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(638, 24)
        Me.StatusBar1.Text = "StatusBar1"
        '
        'btnNewFile
        '
        Me.btnNewFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnNewFile.Location = New System.Drawing.Point(550, 3)
        Me.btnNewFile.Name = "btnNewFile"
        Me.btnNewFile.Size = New System.Drawing.Size(58, 24)
        Me.btnNewFile.TabIndex = 0
        Me.btnNewFile.Text = "NEW"
        '
        'FormGraphicRecall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(638, 214)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.PanelGraph)
        Me.Controls.Add(Me.PanelScopeSetup)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGraphicRecall"
        Me.Text = "Graphical  Data Recall"
        Me.PanelScopeSetup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
