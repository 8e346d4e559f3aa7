Namespace TalbeTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisRegReader
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkDIS = New System.Windows.Forms.CheckBox()
        Me.chkReg = New System.Windows.Forms.CheckBox()
        Me.txtDisFile = New System.Windows.Forms.TextBox()
        Me.txtRegFile = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.ComboRegLayer = New System.Windows.Forms.ComboBox()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.optRegAsC3DPoint = New System.Windows.Forms.RadioButton()
        Me.optRegAsPoint = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Picture2 = New System.Windows.Forms.Panel()
        Me.optDisAs3DPoly = New System.Windows.Forms.RadioButton()
        Me.optDisAs2DPoly = New System.Windows.Forms.RadioButton()
        Me.optDisAsPoint = New System.Windows.Forms.RadioButton()
        Me.optDisAsC3DPoint = New System.Windows.Forms.RadioButton()
        Me.ComboDisLayer = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pb1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(169, 249)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(45, 25)
        Me.cmdOK.TabIndex = 26
        Me.cmdOK.Text = "OK "
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(117, 249)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(45, 25)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDIS)
        Me.GroupBox1.Controls.Add(Me.chkReg)
        Me.GroupBox1.Controls.Add(Me.txtDisFile)
        Me.GroupBox1.Controls.Add(Me.txtRegFile)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(411, 69)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select input type (select at least one type)"
        '
        'chkDIS
        '
        Me.chkDIS.BackColor = System.Drawing.SystemColors.Control
        Me.chkDIS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDIS.Location = New System.Drawing.Point(259, 14)
        Me.chkDIS.Name = "chkDIS"
        Me.chkDIS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDIS.Size = New System.Drawing.Size(143, 17)
        Me.chkDIS.TabIndex = 2
        Me.chkDIS.Text = ".DIS (import as objects)"
        Me.chkDIS.UseVisualStyleBackColor = False
        '
        'chkReg
        '
        Me.chkReg.BackColor = System.Drawing.SystemColors.Control
        Me.chkReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReg.Location = New System.Drawing.Point(5, 14)
        Me.chkReg.Name = "chkReg"
        Me.chkReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReg.Size = New System.Drawing.Size(229, 17)
        Me.chkReg.TabIndex = 1
        Me.chkReg.Text = ".REG (import as point g-code)"
        Me.chkReg.UseVisualStyleBackColor = False
        '
        'txtDisFile
        '
        Me.txtDisFile.AcceptsReturn = True
        Me.txtDisFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisFile.Location = New System.Drawing.Point(287, 43)
        Me.txtDisFile.MaxLength = 0
        Me.txtDisFile.Name = "txtDisFile"
        Me.txtDisFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisFile.Size = New System.Drawing.Size(92, 20)
        Me.txtDisFile.TabIndex = 5
        '
        'txtRegFile
        '
        Me.txtRegFile.AcceptsReturn = True
        Me.txtRegFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegFile.Location = New System.Drawing.Point(50, 43)
        Me.txtRegFile.MaxLength = 0
        Me.txtRegFile.Name = "txtRegFile"
        Me.txtRegFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegFile.Size = New System.Drawing.Size(89, 20)
        Me.txtRegFile.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(380, 42)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "..."
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(145, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "..."
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.ComboRegLayer)
        Me.Frame3.Controls.Add(Me.Picture1)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Location = New System.Drawing.Point(3, 152)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(411, 91)
        Me.Frame3.TabIndex = 23
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "When importing .REG, create an 3D Point on layer..."
        '
        'ComboRegLayer
        '
        Me.ComboRegLayer.FormattingEnabled = True
        Me.ComboRegLayer.Location = New System.Drawing.Point(241, 31)
        Me.ComboRegLayer.Name = "ComboRegLayer"
        Me.ComboRegLayer.Size = New System.Drawing.Size(163, 21)
        Me.ComboRegLayer.TabIndex = 15
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.Controls.Add(Me.optRegAsC3DPoint)
        Me.Picture1.Controls.Add(Me.optRegAsPoint)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(5, 13)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(186, 66)
        Me.Picture1.TabIndex = 13
        '
        'optRegAsC3DPoint
        '
        Me.optRegAsC3DPoint.AutoCheck = False
        Me.optRegAsC3DPoint.BackColor = System.Drawing.SystemColors.Control
        Me.optRegAsC3DPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRegAsC3DPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRegAsC3DPoint.Location = New System.Drawing.Point(11, 40)
        Me.optRegAsC3DPoint.Name = "optRegAsC3DPoint"
        Me.optRegAsC3DPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRegAsC3DPoint.Size = New System.Drawing.Size(129, 17)
        Me.optRegAsC3DPoint.TabIndex = 17
        Me.optRegAsC3DPoint.TabStop = True
        Me.optRegAsC3DPoint.Text = "Civil3D Point with Elev"
        Me.optRegAsC3DPoint.UseVisualStyleBackColor = False
        '
        'optRegAsPoint
        '
        Me.optRegAsPoint.AutoCheck = False
        Me.optRegAsPoint.BackColor = System.Drawing.SystemColors.Control
        Me.optRegAsPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRegAsPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRegAsPoint.Location = New System.Drawing.Point(11, 16)
        Me.optRegAsPoint.Name = "optRegAsPoint"
        Me.optRegAsPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRegAsPoint.Size = New System.Drawing.Size(108, 17)
        Me.optRegAsPoint.TabIndex = 16
        Me.optRegAsPoint.TabStop = True
        Me.optRegAsPoint.Text = "AutoCAD Point"
        Me.optRegAsPoint.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(218, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Layer"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.Picture2)
        Me.Frame2.Controls.Add(Me.ComboDisLayer)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Location = New System.Drawing.Point(3, 77)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(411, 69)
        Me.Frame2.TabIndex = 15
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "When importing .DIS, create the red-line object as..."
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.Controls.Add(Me.optDisAs3DPoly)
        Me.Picture2.Controls.Add(Me.optDisAs2DPoly)
        Me.Picture2.Controls.Add(Me.optDisAsPoint)
        Me.Picture2.Controls.Add(Me.optDisAsC3DPoint)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(7, 14)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(186, 50)
        Me.Picture2.TabIndex = 3
        '
        'optDisAs3DPoly
        '
        Me.optDisAs3DPoly.AutoCheck = False
        Me.optDisAs3DPoly.BackColor = System.Drawing.SystemColors.Control
        Me.optDisAs3DPoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisAs3DPoly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisAs3DPoly.Location = New System.Drawing.Point(104, 15)
        Me.optDisAs3DPoly.Name = "optDisAs3DPoly"
        Me.optDisAs3DPoly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisAs3DPoly.Size = New System.Drawing.Size(79, 17)
        Me.optDisAs3DPoly.TabIndex = 10
        Me.optDisAs3DPoly.TabStop = True
        Me.optDisAs3DPoly.Text = "3D Poly"
        Me.optDisAs3DPoly.UseVisualStyleBackColor = False
        '
        'optDisAs2DPoly
        '
        Me.optDisAs2DPoly.AutoCheck = False
        Me.optDisAs2DPoly.BackColor = System.Drawing.SystemColors.Control
        Me.optDisAs2DPoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisAs2DPoly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisAs2DPoly.Location = New System.Drawing.Point(9, 15)
        Me.optDisAs2DPoly.Name = "optDisAs2DPoly"
        Me.optDisAs2DPoly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisAs2DPoly.Size = New System.Drawing.Size(79, 17)
        Me.optDisAs2DPoly.TabIndex = 8
        Me.optDisAs2DPoly.TabStop = True
        Me.optDisAs2DPoly.Text = "2D Poly"
        Me.optDisAs2DPoly.UseVisualStyleBackColor = False
        '
        'optDisAsPoint
        '
        Me.optDisAsPoint.AutoCheck = False
        Me.optDisAsPoint.BackColor = System.Drawing.SystemColors.Control
        Me.optDisAsPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisAsPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisAsPoint.Location = New System.Drawing.Point(9, 32)
        Me.optDisAsPoint.Name = "optDisAsPoint"
        Me.optDisAsPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisAsPoint.Size = New System.Drawing.Size(108, 17)
        Me.optDisAsPoint.TabIndex = 7
        Me.optDisAsPoint.TabStop = True
        Me.optDisAsPoint.Text = "AutoCAD Points"
        Me.optDisAsPoint.UseVisualStyleBackColor = False
        '
        'optDisAsC3DPoint
        '
        Me.optDisAsC3DPoint.AutoCheck = False
        Me.optDisAsC3DPoint.BackColor = System.Drawing.SystemColors.Control
        Me.optDisAsC3DPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDisAsC3DPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDisAsC3DPoint.Location = New System.Drawing.Point(104, 32)
        Me.optDisAsC3DPoint.Name = "optDisAsC3DPoint"
        Me.optDisAsC3DPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDisAsC3DPoint.Size = New System.Drawing.Size(129, 17)
        Me.optDisAsC3DPoint.TabIndex = 9
        Me.optDisAsC3DPoint.TabStop = True
        Me.optDisAsC3DPoint.Text = "Civil3D Points"
        Me.optDisAsC3DPoint.UseVisualStyleBackColor = False
        '
        'ComboDisLayer
        '
        Me.ComboDisLayer.FormattingEnabled = True
        Me.ComboDisLayer.Location = New System.Drawing.Point(241, 31)
        Me.ComboDisLayer.Name = "ComboDisLayer"
        Me.ComboDisLayer.Size = New System.Drawing.Size(163, 21)
        Me.ComboDisLayer.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(218, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Layer"
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(3, 221)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(411, 23)
        Me.pb1.TabIndex = 24
        '
        'frmDisRegReader
        '
        Me.ClientSize = New System.Drawing.Size(417, 283)
        Me.Controls.Add(Me.pb1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmDisRegReader"
        Me.Text = "Import Survey Points"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Picture1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Picture2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDIS As System.Windows.Forms.CheckBox
    Friend WithEvents chkReg As System.Windows.Forms.CheckBox
    Friend WithEvents txtDisFile As System.Windows.Forms.TextBox
    Friend WithEvents txtRegFile As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents ComboRegLayer As System.Windows.Forms.ComboBox
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents optRegAsC3DPoint As System.Windows.Forms.RadioButton
    Public WithEvents optRegAsPoint As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Picture2 As System.Windows.Forms.Panel
    Public WithEvents optDisAs3DPoly As System.Windows.Forms.RadioButton
    Public WithEvents optDisAs2DPoly As System.Windows.Forms.RadioButton
    Public WithEvents optDisAsPoint As System.Windows.Forms.RadioButton
    Public WithEvents optDisAsC3DPoint As System.Windows.Forms.RadioButton
    Public WithEvents ComboDisLayer As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
End Class
End Namespace
