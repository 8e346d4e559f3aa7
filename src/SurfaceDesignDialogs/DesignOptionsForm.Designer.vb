Namespace SurfaceDesignDialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesignOptionsForm
#Region "Codice generato da Progettazione Windows Form "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer
    Public ToolTipHints As System.Windows.Forms.ToolTip

	'NOTA:la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipHints = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDes = New System.Windows.Forms.CheckBox()
        Me.chkExist = New System.Windows.Forms.CheckBox()
        Me.chkDiff = New System.Windows.Forms.CheckBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.txtAng = New System.Windows.Forms.TextBox()
        Me.cmdPickAngle = New System.Windows.Forms.Button()
        Me.chkPrefix = New System.Windows.Forms.CheckBox()
        Me.chkErase = New System.Windows.Forms.CheckBox()
        Me.txtLayer = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.comboEG = New System.Windows.Forms.ComboBox()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.cmdPickBase = New System.Windows.Forms.Button()
        Me.comboDesign = New System.Windows.Forms.ComboBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Frame2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDes
        '
        Me.chkDes.Checked = True
        Me.chkDes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDes.ForeColor = System.Drawing.SystemColors.Highlight
        Me.chkDes.Location = New System.Drawing.Point(12, 153)
        Me.chkDes.Name = "chkDes"
        Me.chkDes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDes.Size = New System.Drawing.Size(110, 17)
        Me.chkDes.Text = "Design level"
        Me.chkDes.TabIndex = 33
        '
        'chkExist
        '
        Me.chkExist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExist.ForeColor = System.Drawing.Color.Black
        Me.chkExist.Location = New System.Drawing.Point(128, 153)
        Me.chkExist.Name = "chkExist"
        Me.chkExist.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkExist.Size = New System.Drawing.Size(110, 17)
        Me.chkExist.Text = "Existing level"
        Me.chkExist.TabIndex = 32
        '
        'chkDiff
        '
        Me.chkDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDiff.ForeColor = System.Drawing.Color.Black
        Me.chkDiff.Location = New System.Drawing.Point(244, 153)
        Me.chkDiff.Name = "chkDiff"
        Me.chkDiff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDiff.Size = New System.Drawing.Size(110, 17)
        Me.chkDiff.Text = "Difference"
        Me.chkDiff.TabIndex = 31
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtAng)
        Me.Frame2.Controls.Add(Me.cmdPickAngle)
        Me.Frame2.Controls.Add(Me.chkPrefix)
        Me.Frame2.Controls.Add(Me.chkErase)
        Me.Frame2.Controls.Add(Me.txtLayer)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label17)
        Me.Frame2.Enabled = False
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 84)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(241, 63)
        Me.Frame2.TabIndex = 18
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Casing to avoid"
        '
        'txtAng
        '
        Me.txtAng.AcceptsReturn = True
        Me.txtAng.BackColor = System.Drawing.SystemColors.Window
        Me.txtAng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAng.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAng.Location = New System.Drawing.Point(108, 36)
        Me.txtAng.MaxLength = 0
        Me.txtAng.Name = "txtAng"
        Me.txtAng.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtAng.Size = New System.Drawing.Size(62, 20)
        Me.txtAng.TabIndex = 16
        Me.txtAng.Text = "RA_"
        '
        'cmdPickAngle
        '
        Me.cmdPickAngle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPickAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickAngle.Location = New System.Drawing.Point(178, 34)
        Me.cmdPickAngle.Name = "cmdPickAngle"
        Me.cmdPickAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPickAngle.Size = New System.Drawing.Size(29, 21)
        Me.cmdPickAngle.TabIndex = 17
        Me.cmdPickAngle.Text = "..."
        Me.cmdPickAngle.UseVisualStyleBackColor = False
        '
        'chkPrefix
        '
        Me.chkPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrefix.Checked = True
        Me.chkPrefix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrefix.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrefix.Location = New System.Drawing.Point(12, 36)
        Me.chkPrefix.Name = "chkPrefix"
        Me.chkPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrefix.Size = New System.Drawing.Size(97, 17)
        Me.chkPrefix.TabIndex = 14
        Me.chkPrefix.Text = "Angle Prefix"
        Me.chkPrefix.UseVisualStyleBackColor = False
        '
        'chkErase
        '
        Me.chkErase.BackColor = System.Drawing.SystemColors.Control
        Me.chkErase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkErase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErase.Location = New System.Drawing.Point(12, 14)
        Me.chkErase.Name = "chkErase"
        Me.chkErase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkErase.Size = New System.Drawing.Size(97, 17)
        Me.chkErase.TabIndex = 12
        Me.chkErase.Text = "Erase  Casing"
        Me.chkErase.UseVisualStyleBackColor = False
        '
        'txtLayer
        '
        Me.txtLayer.AcceptsReturn = True
        Me.txtLayer.BackColor = System.Drawing.SystemColors.Window
        Me.txtLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLayer.Location = New System.Drawing.Point(56, 12)
        Me.txtLayer.MaxLength = 0
        Me.txtLayer.Name = "txtLayer"
        Me.txtLayer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtLayer.Size = New System.Drawing.Size(174, 20)
        Me.txtLayer.TabIndex = 13
        Me.txtLayer.Text = "CASING"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(108, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(17, 9)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Layer"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(114, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(6, 14)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "."
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.comboEG)
        Me.Frame4.Controls.Add(Me.Command3)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(12, 48)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(241, 37)
        Me.Frame4.TabIndex = 19
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Existing Ground"
        '
        'comboEG
        '
        Me.comboEG.BackColor = System.Drawing.SystemColors.Window
        Me.comboEG.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboEG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboEG.Location = New System.Drawing.Point(12, 12)
        Me.comboEG.Name = "comboEG"
        Me.comboEG.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.comboEG.Size = New System.Drawing.Size(222, 21)
        Me.comboEG.TabIndex = 20
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Location = New System.Drawing.Point(-400, -400)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(29, 21)
        Me.Command3.TabIndex = 21
        Me.Command3.Text = "..."
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Command2)
        Me.Frame3.Controls.Add(Me.Command1)
        Me.Frame3.Controls.Add(Me.cmdPickBase)
        Me.Frame3.Controls.Add(Me.comboDesign)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 12)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(241, 37)
        Me.Frame3.TabIndex = 15
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Design Object"
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(-400, -400)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(29, 21)
        Me.Command2.TabIndex = 25
        Me.Command2.Text = "..."
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(-400, -400)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(29, 21)
        Me.Command1.TabIndex = 23
        Me.Command1.Text = "..."
        Me.Command1.UseVisualStyleBackColor = False
        '
        'cmdPickBase
        '
        Me.cmdPickBase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPickBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickBase.Location = New System.Drawing.Point(204, 12)
        Me.cmdPickBase.Name = "cmdPickBase"
        Me.cmdPickBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPickBase.Size = New System.Drawing.Size(29, 21)
        Me.cmdPickBase.TabIndex = 24
        Me.cmdPickBase.Text = "..."
        Me.cmdPickBase.UseVisualStyleBackColor = False
        '
        'comboDesign
        '
        Me.comboDesign.BackColor = System.Drawing.SystemColors.Window
        Me.comboDesign.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDesign.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDesign.Location = New System.Drawing.Point(12, 12)
        Me.comboDesign.Name = "comboDesign"
        Me.comboDesign.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.comboDesign.Size = New System.Drawing.Size(187, 21)
        Me.comboDesign.TabIndex = 22
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.PictureBox1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(264, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(636, 138)
        Me.Frame1.TabIndex = 26
        Me.Frame1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Location = New System.Drawing.Point(4, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureBox1.Size = New System.Drawing.Size(634, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'DesignOptionsForm
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(906, 177)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.chkExist)
        Me.Controls.Add(Me.chkDiff)
        Me.Controls.Add(Me.chkDes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "DesignOptionsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Hide]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create the Levels"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkDes As System.Windows.Forms.CheckBox
    Public WithEvents chkExist As System.Windows.Forms.CheckBox
    Public WithEvents chkDiff As System.Windows.Forms.CheckBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txtAng As System.Windows.Forms.TextBox
    Public WithEvents cmdPickAngle As System.Windows.Forms.Button
    Public WithEvents chkPrefix As System.Windows.Forms.CheckBox
    Public WithEvents chkErase As System.Windows.Forms.CheckBox
    Public WithEvents txtLayer As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents comboEG As System.Windows.Forms.ComboBox
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents cmdPickBase As System.Windows.Forms.Button
    Public WithEvents comboDesign As System.Windows.Forms.ComboBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region
End Class
End Namespace
