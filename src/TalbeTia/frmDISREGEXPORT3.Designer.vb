Namespace TalbeTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDISREGEXPORT3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDIS = New System.Windows.Forms.TextBox()
        Me.txtREG = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkSurfaceCreate = New System.Windows.Forms.CheckBox()
        Me.chkDIS = New System.Windows.Forms.CheckBox()
        Me.chkREG = New System.Windows.Forms.CheckBox()
        Me.chkZeroIgnore = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboPrec = New System.Windows.Forms.ComboBox()
        Me.pb1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(93, 213)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(84, 29)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(192, 213)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(84, 29)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDIS)
        Me.GroupBox2.Controls.Add(Me.txtREG)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 65)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Coordinates Add Factors : "
        '
        'txtDIS
        '
        Me.txtDIS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDIS.Location = New System.Drawing.Point(290, 27)
        Me.txtDIS.MaxLength = 20
        Me.txtDIS.Name = "txtDIS"
        Me.txtDIS.Size = New System.Drawing.Size(121, 22)
        Me.txtDIS.TabIndex = 33
        '
        'txtREG
        '
        Me.txtREG.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREG.Location = New System.Drawing.Point(94, 27)
        Me.txtREG.MaxLength = 20
        Me.txtREG.Name = "txtREG"
        Me.txtREG.Size = New System.Drawing.Size(121, 22)
        Me.txtREG.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(216, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "DIS Add :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "REG Add :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSurfaceCreate)
        Me.GroupBox3.Controls.Add(Me.chkDIS)
        Me.GroupBox3.Controls.Add(Me.chkREG)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 78)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(417, 73)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Surface Data Modified with :"
        '
        'chkSurfaceCreate
        '
        Me.chkSurfaceCreate.Checked = True
        Me.chkSurfaceCreate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSurfaceCreate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSurfaceCreate.Location = New System.Drawing.Point(28, 45)
        Me.chkSurfaceCreate.Name = "chkSurfaceCreate"
        Me.chkSurfaceCreate.Size = New System.Drawing.Size(334, 20)
        Me.chkSurfaceCreate.TabIndex = 10
        Me.chkSurfaceCreate.Text = "Create New Surface with prefiex :  REG_DIS_"
        '
        'chkDIS
        '
        Me.chkDIS.Checked = True
        Me.chkDIS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDIS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDIS.Location = New System.Drawing.Point(23, 19)
        Me.chkDIS.Name = "chkDIS"
        Me.chkDIS.Size = New System.Drawing.Size(120, 20)
        Me.chkDIS.TabIndex = 1
        Me.chkDIS.Text = "Discipline Data"
        '
        'chkREG
        '
        Me.chkREG.Checked = True
        Me.chkREG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkREG.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkREG.Location = New System.Drawing.Point(213, 19)
        Me.chkREG.Name = "chkREG"
        Me.chkREG.Size = New System.Drawing.Size(177, 20)
        Me.chkREG.TabIndex = 0
        Me.chkREG.Text = "Registration Data"
        '
        'chkZeroIgnore
        '
        Me.chkZeroIgnore.Checked = True
        Me.chkZeroIgnore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZeroIgnore.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZeroIgnore.ForeColor = System.Drawing.Color.Blue
        Me.chkZeroIgnore.Location = New System.Drawing.Point(18, 182)
        Me.chkZeroIgnore.Name = "chkZeroIgnore"
        Me.chkZeroIgnore.Size = New System.Drawing.Size(386, 21)
        Me.chkZeroIgnore.TabIndex = 11
        Me.chkZeroIgnore.Text = "Ignore All Elevations With ' ZERO '  Values"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Prec. . . . :"
        '
        'ComboPrec
        '
        Me.ComboPrec.Items.AddRange(New Object() {"0.00000", "0.0000", "0.000", "0.00"})
        Me.ComboPrec.Location = New System.Drawing.Point(91, 156)
        Me.ComboPrec.Name = "ComboPrec"
        Me.ComboPrec.Size = New System.Drawing.Size(121, 21)
        Me.ComboPrec.TabIndex = 9
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(19, 3)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(276, 20)
        Me.pb1.TabIndex = 52
        '
        'frmDISREGEXPORT3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 250)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboPrec)
        Me.Controls.Add(Me.chkZeroIgnore)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pb1)
        Me.Name = "frmDISREGEXPORT3"
        Me.Text = "Discipline & Registration Update Settings From Text File "
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtDIS As System.Windows.Forms.TextBox
    Public WithEvents txtREG As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSurfaceCreate As System.Windows.Forms.CheckBox
    Friend WithEvents chkDIS As System.Windows.Forms.CheckBox
    Friend WithEvents chkREG As System.Windows.Forms.CheckBox
    Friend WithEvents chkZeroIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboPrec As System.Windows.Forms.ComboBox
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
End Class
End Namespace
