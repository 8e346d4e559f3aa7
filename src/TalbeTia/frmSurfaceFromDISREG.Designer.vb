Namespace TalbeTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSurfaceFromDISREG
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkBOU = New System.Windows.Forms.CheckBox()
        Me.chkDIS = New System.Windows.Forms.CheckBox()
        Me.chkReg = New System.Windows.Forms.CheckBox()
        Me.txtBouFile = New System.Windows.Forms.TextBox()
        Me.txtDisFile = New System.Windows.Forms.TextBox()
        Me.txtRegFile = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkZoom = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMaxTriang = New System.Windows.Forms.TextBox()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.chkMaxTriang = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(389, 279)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(309, 279)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.chkZoom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtMaxTriang)
        Me.GroupBox1.Controls.Add(Me.txtModel)
        Me.GroupBox1.Controls.Add(Me.chkMaxTriang)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(452, 270)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkBOU)
        Me.GroupBox2.Controls.Add(Me.chkDIS)
        Me.GroupBox2.Controls.Add(Me.chkReg)
        Me.GroupBox2.Controls.Add(Me.txtBouFile)
        Me.GroupBox2.Controls.Add(Me.txtDisFile)
        Me.GroupBox2.Controls.Add(Me.txtRegFile)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 125)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'chkBOU
        '
        Me.chkBOU.AutoSize = True
        Me.chkBOU.Location = New System.Drawing.Point(6, 14)
        Me.chkBOU.Name = "chkBOU"
        Me.chkBOU.Size = New System.Drawing.Size(97, 17)
        Me.chkBOU.TabIndex = 9
        Me.chkBOU.Text = "Boundary File"
        Me.chkBOU.UseVisualStyleBackColor = True
        '
        'chkDIS
        '
        Me.chkDIS.AutoSize = True
        Me.chkDIS.Location = New System.Drawing.Point(6, 38)
        Me.chkDIS.Name = "chkDIS"
        Me.chkDIS.Size = New System.Drawing.Size(92, 17)
        Me.chkDIS.TabIndex = 10
        Me.chkDIS.Text = "Distance File"
        Me.chkDIS.UseVisualStyleBackColor = True
        '
        'chkReg
        '
        Me.chkReg.AutoSize = True
        Me.chkReg.Location = New System.Drawing.Point(6, 62)
        Me.chkReg.Name = "chkReg"
        Me.chkReg.Size = New System.Drawing.Size(116, 17)
        Me.chkReg.TabIndex = 11
        Me.chkReg.Text = "Regularized file"
        Me.chkReg.UseVisualStyleBackColor = True
        '
        'txtBouFile
        '
        Me.txtBouFile.Enabled = False
        Me.txtBouFile.Location = New System.Drawing.Point(128, 12)
        Me.txtBouFile.Name = "txtBouFile"
        Me.txtBouFile.Size = New System.Drawing.Size(114, 20)
        Me.txtBouFile.TabIndex = 4
        '
        'txtDisFile
        '
        Me.txtDisFile.Enabled = False
        Me.txtDisFile.Location = New System.Drawing.Point(128, 36)
        Me.txtDisFile.Name = "txtDisFile"
        Me.txtDisFile.Size = New System.Drawing.Size(114, 20)
        Me.txtDisFile.TabIndex = 6
        '
        'txtRegFile
        '
        Me.txtRegFile.Enabled = False
        Me.txtRegFile.Location = New System.Drawing.Point(128, 60)
        Me.txtRegFile.Name = "txtRegFile"
        Me.txtRegFile.Size = New System.Drawing.Size(114, 20)
        Me.txtRegFile.TabIndex = 8
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(248, 11)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(27, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(248, 35)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(27, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(248, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkZoom
        '
        Me.chkZoom.AutoSize = True
        Me.chkZoom.Location = New System.Drawing.Point(6, 200)
        Me.chkZoom.Name = "chkZoom"
        Me.chkZoom.Size = New System.Drawing.Size(211, 17)
        Me.chkZoom.TabIndex = 5
        Me.chkZoom.Text = "Zoom on created surface at the end"
        Me.chkZoom.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(152, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Model Space/Paper Space"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 146)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "default = 17.. max triang. side  reg. line "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(254, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Max . Triang."
        '
        'txtMaxTriang
        '
        Me.txtMaxTriang.Location = New System.Drawing.Point(324, 145)
        Me.txtMaxTriang.Name = "txtMaxTriang"
        Me.txtMaxTriang.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxTriang.TabIndex = 6
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(312, 171)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(21, 20)
        Me.txtModel.TabIndex = 3
        Me.txtModel.Text = "0"
        '
        'chkMaxTriang
        '
        Me.chkMaxTriang.AutoSize = True
        Me.chkMaxTriang.Checked = True
        Me.chkMaxTriang.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxTriang.Location = New System.Drawing.Point(6, 172)
        Me.chkMaxTriang.Name = "chkMaxTriang"
        Me.chkMaxTriang.Size = New System.Drawing.Size(142, 17)
        Me.chkMaxTriang.TabIndex = 1
        Me.chkMaxTriang.Text = "Max triangulation length"
        Me.chkMaxTriang.UseVisualStyleBackColor = True
        '
        'frmSurfaceFromDISREG
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(476, 314)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSurfaceFromDISREG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Surface from Bou/Dis/Reg "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBOU As System.Windows.Forms.CheckBox
    Friend WithEvents chkDIS As System.Windows.Forms.CheckBox
    Friend WithEvents chkReg As System.Windows.Forms.CheckBox
    Friend WithEvents txtBouFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDisFile As System.Windows.Forms.TextBox
    Friend WithEvents txtRegFile As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkZoom As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMaxTriang As System.Windows.Forms.TextBox
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents chkMaxTriang As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
