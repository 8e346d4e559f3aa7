Namespace TalbeTia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDISREGEXPORT1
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkACPOINT = New System.Windows.Forms.CheckBox()
        Me.chkACBLOCK = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkCIVILPOINT = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.chk2DPOLY = New System.Windows.Forms.CheckBox()
        Me.chk3DPOLY = New System.Windows.Forms.CheckBox()
        Me.chkDoREG = New System.Windows.Forms.CheckBox()
        Me.chkDoDIS = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Aharoni", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(94, 239)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(132, 31)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkACPOINT)
        Me.GroupBox1.Controls.Add(Me.chkACBLOCK)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 69)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Include AutoCAD Data :"
        '
        'chkACPOINT
        '
        Me.chkACPOINT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkACPOINT.Location = New System.Drawing.Point(18, 14)
        Me.chkACPOINT.Name = "chkACPOINT"
        Me.chkACPOINT.Size = New System.Drawing.Size(342, 22)
        Me.chkACPOINT.TabIndex = 1
        Me.chkACPOINT.Text = "AutoCAD Normal Points"
        '
        'chkACBLOCK
        '
        Me.chkACBLOCK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkACBLOCK.Location = New System.Drawing.Point(18, 42)
        Me.chkACBLOCK.Name = "chkACBLOCK"
        Me.chkACBLOCK.Size = New System.Drawing.Size(312, 22)
        Me.chkACBLOCK.TabIndex = 0
        Me.chkACBLOCK.Text = "AutoCAD Blocks"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkCIVILPOINT)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        Me.GroupBox2.Controls.Add(Me.chk2DPOLY)
        Me.GroupBox2.Controls.Add(Me.chk3DPOLY)
        Me.GroupBox2.Controls.Add(Me.chkDoREG)
        Me.GroupBox2.Controls.Add(Me.chkDoDIS)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(396, 75)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Export Discipline  &  Registration  Which  Data  (s)  :"
        '
        'chkCIVILPOINT
        '
        Me.chkCIVILPOINT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCIVILPOINT.Location = New System.Drawing.Point(18, 18)
        Me.chkCIVILPOINT.Name = "chkCIVILPOINT"
        Me.chkCIVILPOINT.Size = New System.Drawing.Size(195, 20)
        Me.chkCIVILPOINT.TabIndex = 2
        Me.chkCIVILPOINT.Text = "Civil3D Points"
        '
        'CheckBox3
        '
        Me.CheckBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(22, 48)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(168, 20)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "Autodesk Points"
        '
        'chk2DPOLY
        '
        Me.chk2DPOLY.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2DPOLY.Location = New System.Drawing.Point(260, 18)
        Me.chk2DPOLY.Name = "chk2DPOLY"
        Me.chk2DPOLY.Size = New System.Drawing.Size(188, 22)
        Me.chk2DPOLY.TabIndex = 1
        Me.chk2DPOLY.Text = "2D Polyline"
        '
        'chk3DPOLY
        '
        Me.chk3DPOLY.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk3DPOLY.Location = New System.Drawing.Point(260, 47)
        Me.chk3DPOLY.Name = "chk3DPOLY"
        Me.chk3DPOLY.Size = New System.Drawing.Size(156, 22)
        Me.chk3DPOLY.TabIndex = 0
        Me.chk3DPOLY.Text = "3D Polyline"
        '
        'chkDoREG
        '
        Me.chkDoREG.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoREG.Location = New System.Drawing.Point(219, 18)
        Me.chkDoREG.Name = "chkDoREG"
        Me.chkDoREG.Size = New System.Drawing.Size(15, 15)
        Me.chkDoREG.TabIndex = 3
        Me.chkDoREG.UseVisualStyleBackColor = True
        '
        'chkDoDIS
        '
        Me.chkDoDIS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoDIS.Location = New System.Drawing.Point(219, 47)
        Me.chkDoDIS.Name = "chkDoDIS"
        Me.chkDoDIS.Size = New System.Drawing.Size(17, 20)
        Me.chkDoDIS.TabIndex = 2
        Me.chkDoDIS.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Aharoni", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 19)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Filter Export Objects :"
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Aharoni", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(260, 239)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(132, 31)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmDISREGEXPORT1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 282)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "frmDISREGEXPORT1"
        Me.Text = "Filter  Export"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkACPOINT As System.Windows.Forms.CheckBox
    Friend WithEvents chkACBLOCK As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCIVILPOINT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2DPOLY As System.Windows.Forms.CheckBox
    Friend WithEvents chk3DPOLY As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoREG As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoDIS As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
End Namespace
