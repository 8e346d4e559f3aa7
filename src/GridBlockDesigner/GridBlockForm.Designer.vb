Namespace GridBlockDesigner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridBlockForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'The Form overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'Do Not Delete
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public HelpTips As System.Windows.Forms.ToolTip
    Public WithEvents ChkNorth As System.Windows.Forms.CheckBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents chkScale As System.Windows.Forms.CheckBox
    Public WithEvents cmdGridBlock As System.Windows.Forms.Button
    Public WithEvents cmdNorthBlock As System.Windows.Forms.Button
    Public WithEvents lblGrid As System.Windows.Forms.Label
    Public WithEvents lblNorth As System.Windows.Forms.Label
    Public WithEvents fraBlocks As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridBlockForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkNorth = New System.Windows.Forms.CheckBox()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.chkScale = New System.Windows.Forms.CheckBox()
        Me.cmdGridBlock = New System.Windows.Forms.Button()
        Me.cmdNorthBlock = New System.Windows.Forms.Button()
        Me.lblGrid = New System.Windows.Forms.Label()
        Me.lblNorth = New System.Windows.Forms.Label()
        Me.fraBlocks = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me._lblMarker_3 = New System.Windows.Forms.Label()
        Me._lblMarker_2 = New System.Windows.Forms.Label()
        Me._lblMarker_0 = New System.Windows.Forms.Label()
        Me._lblMarker_1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkDrawGrid = New System.Windows.Forms.CheckBox()
        Me.ChkGridLines = New System.Windows.Forms.CheckBox()
        Me.ChkGridSym = New System.Windows.Forms.CheckBox()
        Me.fraBlocks.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkNorth
        '
        Me.ChkNorth.BackColor = System.Drawing.SystemColors.Control
        Me.ChkNorth.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkNorth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkNorth.Location = New System.Drawing.Point(368, 16)
        Me.ChkNorth.Name = "ChkNorth"
        Me.ChkNorth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkNorth.Size = New System.Drawing.Size(64, 24)
        Me.ChkNorth.TabIndex = 0
        Me.ChkNorth.Text = "North:"
        Me.HelpTips.SetToolTip(Me.ChkNorth, "Includes North symbol in the block.")
        Me.ChkNorth.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(192, 244)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(80, 24)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "Help"
        Me.HelpTips.SetToolTip(Me.Command1, "Opens help file for Bn_Il_Tools.")
        Me.Command1.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(280, 244)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(80, 24)
        Me.cmdExit.TabIndex = 10
        Me.cmdExit.Text = "Close"
        Me.HelpTips.SetToolTip(Me.cmdExit, "Closes the command.")
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'chkScale
        '
        Me.chkScale.BackColor = System.Drawing.SystemColors.Control
        Me.chkScale.Checked = True
        Me.chkScale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScale.Location = New System.Drawing.Point(360, 42)
        Me.chkScale.Name = "chkScale"
        Me.chkScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScale.Size = New System.Drawing.Size(80, 24)
        Me.chkScale.TabIndex = 2
        Me.chkScale.Text = "Scale In mm"
        Me.HelpTips.SetToolTip(Me.chkScale, "When checked, the unit ( mm ), automatically insert in the blocks.")
        Me.chkScale.UseVisualStyleBackColor = False
        '
        'cmdGridBlock
        '
        Me.cmdGridBlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGridBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGridBlock.Location = New System.Drawing.Point(247, 15)
        Me.cmdGridBlock.Name = "cmdGridBlock"
        Me.cmdGridBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGridBlock.Size = New System.Drawing.Size(112, 54)
        Me.cmdGridBlock.TabIndex = 8
        Me.cmdGridBlock.Text = "Grid Block"
        Me.HelpTips.SetToolTip(Me.cmdGridBlock, "draw Grid block." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "New blocks auto named as ""Bn_Il_ALIG"". unit = mm")
        Me.cmdGridBlock.UseVisualStyleBackColor = False
        '
        'cmdNorthBlock
        '
        Me.cmdNorthBlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNorthBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNorthBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNorthBlock.Location = New System.Drawing.Point(120, 15)
        Me.cmdNorthBlock.Name = "cmdNorthBlock"
        Me.cmdNorthBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNorthBlock.Size = New System.Drawing.Size(112, 54)
        Me.cmdNorthBlock.TabIndex = 8
        Me.cmdNorthBlock.Text = "North Block"
        Me.HelpTips.SetToolTip(Me.cmdNorthBlock, resources.GetString("cmdNorthBlock.ToolTip"))
        Me.cmdNorthBlock.UseVisualStyleBackColor = False
        '
        'lblGrid
        '
        Me.lblGrid.AutoSize = True
        Me.lblGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrid.Location = New System.Drawing.Point(280, 20)
        Me.lblGrid.Name = "lblGrid"
        Me.lblGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrid.Size = New System.Drawing.Size(65, 13)
        Me.lblGrid.TabIndex = 14
        Me.lblGrid.Text = "Grid position"
        '
        'lblNorth
        '
        Me.lblNorth.AutoSize = True
        Me.lblNorth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorth.Location = New System.Drawing.Point(160, 20)
        Me.lblNorth.Name = "lblNorth"
        Me.lblNorth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorth.Size = New System.Drawing.Size(60, 13)
        Me.lblNorth.TabIndex = 13
        Me.lblNorth.Text = "North angle"
        '
        'fraBlocks
        '
        Me.fraBlocks.BackColor = System.Drawing.SystemColors.Control
        Me.fraBlocks.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraBlocks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBlocks.Location = New System.Drawing.Point(8, 0)
        Me.fraBlocks.Name = "fraBlocks"
        Me.fraBlocks.Padding = New System.Windows.Forms.Padding(0)
        Me.fraBlocks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBlocks.Size = New System.Drawing.Size(496, 80)
        Me.fraBlocks.TabIndex = 11
        Me.fraBlocks.TabStop = False
        Me.fraBlocks.Text = "Blocks"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txtInterval)
        Me.GroupBox1.Controls.Add(Me.txtSize)
        Me.GroupBox1.Controls.Add(Me._lblMarker_3)
        Me.GroupBox1.Controls.Add(Me._lblMarker_2)
        Me.GroupBox1.Controls.Add(Me._lblMarker_0)
        Me.GroupBox1.Controls.Add(Me._lblMarker_1)
        Me.GroupBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(352, 48)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'txtInterval
        '
        Me.txtInterval.AcceptsReturn = True
        Me.txtInterval.BackColor = System.Drawing.SystemColors.Window
        Me.txtInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInterval.Location = New System.Drawing.Point(208, 16)
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInterval.Size = New System.Drawing.Size(64, 20)
        Me.txtInterval.TabIndex = 7
        Me.txtInterval.Text = "15"
        '
        'txtSize
        '
        Me.txtSize.AcceptsReturn = True
        Me.txtSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSize.Location = New System.Drawing.Point(64, 16)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSize.Size = New System.Drawing.Size(64, 20)
        Me.txtSize.TabIndex = 6
        Me.txtSize.Text = "40"
        '
        '_lblMarker_3
        '
        Me._lblMarker_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblMarker_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMarker_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMarker_3.Location = New System.Drawing.Point(136, 16)
        Me._lblMarker_3.Name = "_lblMarker_3"
        Me._lblMarker_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMarker_3.Size = New System.Drawing.Size(80, 16)
        Me._lblMarker_3.TabIndex = 20
        Me._lblMarker_3.Text = "Interval length"
        '
        '_lblMarker_2
        '
        Me._lblMarker_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblMarker_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMarker_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMarker_2.Location = New System.Drawing.Point(272, 16)
        Me._lblMarker_2.Name = "_lblMarker_2"
        Me._lblMarker_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMarker_2.Size = New System.Drawing.Size(64, 16)
        Me._lblMarker_2.TabIndex = 19
        Me._lblMarker_2.Text = "Interval No."
        '
        '_lblMarker_0
        '
        Me._lblMarker_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblMarker_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMarker_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMarker_0.Location = New System.Drawing.Point(16, 16)
        Me._lblMarker_0.Name = "_lblMarker_0"
        Me._lblMarker_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMarker_0.Size = New System.Drawing.Size(48, 16)
        Me._lblMarker_0.TabIndex = 18
        Me._lblMarker_0.Text = "Size:"
        Me._lblMarker_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblMarker_1
        '
        Me._lblMarker_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblMarker_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMarker_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMarker_1.Location = New System.Drawing.Point(312, 16)
        Me._lblMarker_1.Name = "_lblMarker_1"
        Me._lblMarker_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMarker_1.Size = New System.Drawing.Size(56, 16)
        Me._lblMarker_1.TabIndex = 5
        Me._lblMarker_1.Text = "No."
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.chkDrawGrid)
        Me.GroupBox2.Controls.Add(Me.chkScale)
        Me.GroupBox2.Controls.Add(Me.ChkGridLines)
        Me.GroupBox2.Controls.Add(Me.ChkGridSym)
        Me.GroupBox2.Controls.Add(Me.ChkNorth)
        Me.GroupBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(496, 80)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Blocks options"
        '
        'chkDrawGrid
        '
        Me.chkDrawGrid.BackColor = System.Drawing.SystemColors.Control
        Me.chkDrawGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawGrid.Location = New System.Drawing.Point(368, 51)
        Me.chkDrawGrid.Name = "chkDrawGrid"
        Me.chkDrawGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawGrid.Size = New System.Drawing.Size(96, 24)
        Me.chkDrawGrid.TabIndex = 3
        Me.chkDrawGrid.Text = "Draw Curve"
        Me.HelpTips.SetToolTip(Me.chkDrawGrid, resources.GetString("chkDrawGrid.ToolTip"))
        Me.chkDrawGrid.UseVisualStyleBackColor = False
        '
        'ChkGridLines
        '
        Me.ChkGridLines.BackColor = System.Drawing.SystemColors.Control
        Me.ChkGridLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkGridLines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkGridLines.Location = New System.Drawing.Point(24, 16)
        Me.ChkGridLines.Name = "ChkGridLines"
        Me.ChkGridLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkGridLines.Size = New System.Drawing.Size(136, 24)
        Me.ChkGridLines.TabIndex = 2
        Me.ChkGridLines.Text = "Include Middle Lines"
        Me.HelpTips.SetToolTip(Me.ChkGridLines, "Includes and draws middle lines")
        Me.ChkGridLines.UseVisualStyleBackColor = False
        '
        'ChkGridSym
        '
        Me.ChkGridSym.BackColor = System.Drawing.SystemColors.Control
        Me.ChkGridSym.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkGridSym.Enabled = False
        Me.ChkGridSym.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ChkGridSym.Location = New System.Drawing.Point(184, 16)
        Me.ChkGridSym.Name = "ChkGridSym"
        Me.ChkGridSym.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkGridSym.Size = New System.Drawing.Size(224, 24)
        Me.ChkGridSym.TabIndex = 2
        Me.ChkGridSym.Text = "Display north symbol"
        Me.ChkGridSym.UseVisualStyleBackColor = False
        Me.ChkGridSym.Visible = False
        '
        'GridBlockForm
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(512, 280)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdGridBlock)
        Me.Controls.Add(Me.cmdNorthBlock)
        Me.Controls.Add(Me.lblGrid)
        Me.Controls.Add(Me.lblNorth)
        Me.Controls.Add(Me.fraBlocks)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.cmdExit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "GridBlockForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Blocks settings"
        Me.fraBlocks.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtInterval As System.Windows.Forms.TextBox
    Public WithEvents txtSize As System.Windows.Forms.TextBox
    Public WithEvents _lblMarker_3 As System.Windows.Forms.Label
    Public WithEvents _lblMarker_2 As System.Windows.Forms.Label
    Public WithEvents _lblMarker_0 As System.Windows.Forms.Label
    Public WithEvents _lblMarker_1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDrawGrid As System.Windows.Forms.CheckBox
    Public WithEvents ChkGridLines As System.Windows.Forms.CheckBox
    Public WithEvents ChkGridSym As System.Windows.Forms.CheckBox
#End Region
End Class
End Namespace
