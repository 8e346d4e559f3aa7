Option Compare Text
Option Strict Off
Option Explicit On
Namespace GridTools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GridSettingsForm
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridSettingsForm))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDiff = New System.Windows.Forms.CheckBox
        Me.chkExist = New System.Windows.Forms.CheckBox
        Me.chkDes = New System.Windows.Forms.CheckBox
        Me.lblDiff = New System.Windows.Forms.Label
        Me.lblExist = New System.Windows.Forms.Label
        Me.lblDes = New System.Windows.Forms.Label
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.chkDrawGridTable = New System.Windows.Forms.CheckBox
        Me.chkDrawPointsTable = New System.Windows.Forms.CheckBox
        Me.txtLayer = New System.Windows.Forms.TextBox
        Me.chkErase = New System.Windows.Forms.CheckBox
        Me.chkPrefix = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cmdPickGrid = New System.Windows.Forms.Button
        Me.cmdPickAngle = New System.Windows.Forms.Button
        Me.TextStepY = New System.Windows.Forms.TextBox
        Me.TextStepX = New System.Windows.Forms.TextBox
        Me.txtAng = New System.Windows.Forms.TextBox
        Me.txtYbase = New System.Windows.Forms.TextBox
        Me.txtXbase = New System.Windows.Forms.TextBox
        Me.cmdPickBase = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Command2 = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.StatList = New System.Windows.Forms.ListBox
        Me.comboTinVol = New System.Windows.Forms.ComboBox
        Me._Label1_3 = New System.Windows.Forms.Label
        Me.lblComp = New System.Windows.Forms.Label
        Me.lblBase = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDiff
        '
        Me.chkDiff.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDiff.Location = New System.Drawing.Point(132, 183)
        Me.chkDiff.Name = "chkDiff"
        Me.chkDiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDiff.Size = New System.Drawing.Size(19, 11)
        Me.chkDiff.TabIndex = 54
        Me.chkDiff.Text = " "
        '
        'chkExist
        '
        Me.chkExist.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkExist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExist.Location = New System.Drawing.Point(132, 172)
        Me.chkExist.Name = "chkExist"
        Me.chkExist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExist.Size = New System.Drawing.Size(19, 11)
        Me.chkExist.TabIndex = 53
        Me.chkExist.Text = " "
        '
        'chkDes
        '
        Me.chkDes.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkDes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDes.Location = New System.Drawing.Point(132, 160)
        Me.chkDes.Name = "chkDes"
        Me.chkDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDes.Size = New System.Drawing.Size(19, 11)
        Me.chkDes.TabIndex = 52
        Me.chkDes.Text = " "
        '
        'lblDiff
        '
        Me.lblDiff.AutoSize = True
        Me.lblDiff.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiff.Location = New System.Drawing.Point(96, 183)
        Me.lblDiff.Name = "lblDiff"
        Me.lblDiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiff.Size = New System.Drawing.Size(36, 13)
        Me.lblDiff.TabIndex = 37
        Me.lblDiff.Text = "Diff. "
        '
        'lblExist
        '
        Me.lblExist.AutoSize = True
        Me.lblExist.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblExist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExist.Location = New System.Drawing.Point(96, 172)
        Me.lblExist.Name = "lblExist"
        Me.lblExist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExist.Size = New System.Drawing.Size(35, 13)
        Me.lblExist.TabIndex = 36
        Me.lblExist.Text = "Exist."
        '
        'lblDes
        '
        Me.lblDes.AutoSize = True
        Me.lblDes.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblDes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDes.Location = New System.Drawing.Point(96, 160)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDes.Size = New System.Drawing.Size(35, 13)
        Me.lblDes.TabIndex = 35
        Me.lblDes.Text = "Desig"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Frame4.Controls.Add(Me.chkDiff)
        Me.Frame4.Controls.Add(Me.chkExist)
        Me.Frame4.Controls.Add(Me.chkDes)
        Me.Frame4.Controls.Add(Me.lblDiff)
        Me.Frame4.Controls.Add(Me.lblExist)
        Me.Frame4.Controls.Add(Me.lblDes)
        Me.Frame4.Controls.Add(Me.chkDrawGridTable)
        Me.Frame4.Controls.Add(Me.chkDrawPointsTable)
        Me.Frame4.Controls.Add(Me.txtLayer)
        Me.Frame4.Controls.Add(Me.chkErase)
        Me.Frame4.Controls.Add(Me.chkPrefix)
        Me.Frame4.Controls.Add(Me.Label17)
        Me.Frame4.Location = New System.Drawing.Point(180, 280)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(180, 240)
        Me.Frame4.TabIndex = 14
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Layers"
        '
        'chkDrawGridTable
        '
        Me.chkDrawGridTable.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkDrawGridTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawGridTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawGridTable.Location = New System.Drawing.Point(132, 136)
        Me.chkDrawGridTable.Name = "chkDrawGridTable"
        Me.chkDrawGridTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawGridTable.Size = New System.Drawing.Size(19, 11)
        Me.chkDrawGridTable.TabIndex = 51
        Me.chkDrawGridTable.Text = " "
        '
        'chkDrawPointsTable
        '
        Me.chkDrawPointsTable.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkDrawPointsTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawPointsTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawPointsTable.Location = New System.Drawing.Point(132, 148)
        Me.chkDrawPointsTable.Name = "chkDrawPointsTable"
        Me.chkDrawPointsTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawPointsTable.Size = New System.Drawing.Size(19, 11)
        Me.chkDrawPointsTable.TabIndex = 50
        Me.chkDrawPointsTable.Text = " "
        '
        'txtLayer
        '
        Me.txtLayer.AcceptsReturn = True
        Me.txtLayer.BackColor = System.Drawing.SystemColors.Window
        Me.txtLayer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLayer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLayer.Location = New System.Drawing.Point(9, 212)
        Me.txtLayer.MaxLength = 0
        Me.txtLayer.Name = "txtLayer"
        Me.txtLayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLayer.Size = New System.Drawing.Size(163, 20)
        Me.txtLayer.TabIndex = 46
        Me.txtLayer.Text = "0_SYVIREX_VS_IL_korunky"
        '
        'chkErase
        '
        Me.chkErase.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkErase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkErase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErase.Location = New System.Drawing.Point(132, 112)
        Me.chkErase.Name = "chkErase"
        Me.chkErase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkErase.Size = New System.Drawing.Size(18, 11)
        Me.chkErase.TabIndex = 31
        Me.chkErase.Text = " "
        '
        'chkPrefix
        '
        Me.chkPrefix.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.chkPrefix.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrefix.Location = New System.Drawing.Point(132, 124)
        Me.chkPrefix.Name = "chkPrefix"
        Me.chkPrefix.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkPrefix.Size = New System.Drawing.Size(18, 12)
        Me.chkPrefix.TabIndex = 30
        Me.chkPrefix.Text = " "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(33, 196)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(86, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Point layer name:"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Frame3.Controls.Add(Me.cmdPickGrid)
        Me.Frame3.Controls.Add(Me.cmdPickAngle)
        Me.Frame3.Controls.Add(Me.TextStepY)
        Me.Frame3.Controls.Add(Me.TextStepX)
        Me.Frame3.Controls.Add(Me.txtAng)
        Me.Frame3.Controls.Add(Me.txtYbase)
        Me.Frame3.Controls.Add(Me.txtXbase)
        Me.Frame3.Controls.Add(Me.cmdPickBase)
        Me.Frame3.Controls.Add(Me.Label16)
        Me.Frame3.Controls.Add(Me.Label15)
        Me.Frame3.Controls.Add(Me.Label12)
        Me.Frame3.Controls.Add(Me.Label11)
        Me.Frame3.Controls.Add(Me.Label10)
        Me.Frame3.Controls.Add(Me.Label9)
        Me.Frame3.Controls.Add(Me.Label8)
        Me.Frame3.Controls.Add(Me.Label13)
        Me.Frame3.Location = New System.Drawing.Point(180, 104)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(180, 172)
        Me.Frame3.TabIndex = 13
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Grid"
        '
        'cmdPickGrid
        '
        Me.cmdPickGrid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPickGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickGrid.Location = New System.Drawing.Point(152, 12)
        Me.cmdPickGrid.Name = "cmdPickGrid"
        Me.cmdPickGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPickGrid.Size = New System.Drawing.Size(17, 21)
        Me.cmdPickGrid.TabIndex = 48
        Me.cmdPickGrid.Text = "..."
        '
        'cmdPickAngle
        '
        Me.cmdPickAngle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPickAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickAngle.Location = New System.Drawing.Point(153, 136)
        Me.cmdPickAngle.Name = "cmdPickAngle"
        Me.cmdPickAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPickAngle.Size = New System.Drawing.Size(16, 21)
        Me.cmdPickAngle.TabIndex = 49
        Me.cmdPickAngle.Text = "..."
        '
        'TextStepY
        '
        Me.TextStepY.AcceptsReturn = True
        Me.TextStepY.BackColor = System.Drawing.SystemColors.Window
        Me.TextStepY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextStepY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextStepY.Location = New System.Drawing.Point(48, 48)
        Me.TextStepY.MaxLength = 0
        Me.TextStepY.Name = "TextStepY"
        Me.TextStepY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextStepY.Size = New System.Drawing.Size(60, 20)
        Me.TextStepY.TabIndex = 27
        Me.TextStepY.Text = "10"
        '
        'TextStepX
        '
        Me.TextStepX.AcceptsReturn = True
        Me.TextStepX.BackColor = System.Drawing.SystemColors.Window
        Me.TextStepX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextStepX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextStepX.Location = New System.Drawing.Point(48, 84)
        Me.TextStepX.MaxLength = 0
        Me.TextStepX.Name = "TextStepX"
        Me.TextStepX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextStepX.Size = New System.Drawing.Size(60, 20)
        Me.TextStepX.TabIndex = 26
        Me.TextStepX.Text = "10"
        '
        'txtAng
        '
        Me.txtAng.AcceptsReturn = True
        Me.txtAng.BackColor = System.Drawing.SystemColors.Window
        Me.txtAng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAng.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAng.Location = New System.Drawing.Point(48, 120)
        Me.txtAng.MaxLength = 0
        Me.txtAng.Name = "txtAng"
        Me.txtAng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAng.Size = New System.Drawing.Size(60, 20)
        Me.txtAng.TabIndex = 28
        Me.txtAng.Text = "0"
        '
        'txtYbase
        '
        Me.txtYbase.AcceptsReturn = True
        Me.txtYbase.BackColor = System.Drawing.SystemColors.Window
        Me.txtYbase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYbase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYbase.Location = New System.Drawing.Point(108, 12)
        Me.txtYbase.MaxLength = 0
        Me.txtYbase.Name = "txtYbase"
        Me.txtYbase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYbase.ReadOnly = True
        Me.txtYbase.Size = New System.Drawing.Size(44, 20)
        Me.txtYbase.TabIndex = 18
        '
        'txtXbase
        '
        Me.txtXbase.AcceptsReturn = True
        Me.txtXbase.BackColor = System.Drawing.SystemColors.Window
        Me.txtXbase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXbase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXbase.Location = New System.Drawing.Point(48, 12)
        Me.txtXbase.MaxLength = 0
        Me.txtXbase.Name = "txtXbase"
        Me.txtXbase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXbase.ReadOnly = True
        Me.txtXbase.Size = New System.Drawing.Size(55, 20)
        Me.txtXbase.TabIndex = 17
        '
        'cmdPickBase
        '
        Me.cmdPickBase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPickBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPickBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPickBase.Location = New System.Drawing.Point(152, 34)
        Me.cmdPickBase.Name = "cmdPickBase"
        Me.cmdPickBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPickBase.Size = New System.Drawing.Size(17, 21)
        Me.cmdPickBase.TabIndex = 20
        Me.cmdPickBase.Text = "..."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(128, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(15, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "m"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(128, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(15, 13)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "m"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(96, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = " poř"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(96, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(23, 13)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = " pož"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(128, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(13, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "°"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(96, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = " sirka"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(96, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = " Y0 - "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(12, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Base X"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Frame2.Controls.Add(Me.Command2)
        Me.Frame2.Controls.Add(Me.cmdOK)
        Me.Frame2.Controls.Add(Me.StatList)
        Me.Frame2.Controls.Add(Me.comboTinVol)
        Me.Frame2.Controls.Add(Me._Label1_3)
        Me.Frame2.Controls.Add(Me.lblComp)
        Me.Frame2.Controls.Add(Me.lblBase)
        Me.Frame2.Controls.Add(Me._Label1_2)
        Me.Frame2.Controls.Add(Me._Label1_1)
        Me.Frame2.Controls.Add(Me._Label1_0)
        Me.Frame2.Location = New System.Drawing.Point(180, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(180, 88)
        Me.Frame2.TabIndex = 12
        Me.Frame2.TabStop = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(128, 568)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(57, 24)
        Me.Command2.TabIndex = 7
        Me.Command2.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(24, 568)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(57, 24)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'StatList
        '
        Me.StatList.BackColor = System.Drawing.SystemColors.Window
        Me.StatList.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatList.Location = New System.Drawing.Point(48, 468)
        Me.StatList.Name = "StatList"
        Me.StatList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatList.Size = New System.Drawing.Size(130, 95)
        Me.StatList.TabIndex = 3
        '
        'comboTinVol
        '
        Me.comboTinVol.BackColor = System.Drawing.SystemColors.Window
        Me.comboTinVol.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboTinVol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboTinVol.Location = New System.Drawing.Point(48, 10)
        Me.comboTinVol.Name = "comboTinVol"
        Me.comboTinVol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboTinVol.Size = New System.Drawing.Size(121, 21)
        Me.comboTinVol.TabIndex = 26
        '
        'Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(16, 64)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(28, 13)
        Me._Label1_3.TabIndex = 32
        Me._Label1_3.Text = "Basis"
        '
        'lblComp
        '
        Me.lblComp.AutoSize = True
        Me.lblComp.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComp.Location = New System.Drawing.Point(48, 32)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(52, 13)
        Me.lblComp.TabIndex = 40
        Me.lblComp.Text = "lblComp"
        '
        'lblBase
        '
        Me.lblBase.AutoSize = True
        Me.lblBase.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBase.Location = New System.Drawing.Point(48, 64)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBase.Size = New System.Drawing.Size(36, 13)
        Me.lblBase.TabIndex = 35
        Me.lblBase.Text = "lblBase"
        '
        'Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_2.Location = New System.Drawing.Point(12, 48)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(32, 13)
        Me._Label1_2.TabIndex = 34
        Me._Label1_2.Text = "lblRef"
        '
        'Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(8, 32)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(39, 13)
        Me._Label1_1.TabIndex = 33
        Me._Label1_1.Text = "lblComp"
        '
        'Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(20, 16)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(24, 13)
        Me._Label1_0.TabIndex = 0
        Me._Label1_0.Text = "File:"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Frame1.Location = New System.Drawing.Point(4, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(360, 592)
        Me.Frame1.TabIndex = 11
        Me.Frame1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 316)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(168, 144)
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        '
        'frmMeshCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(362, 600)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.StatList)
        Me.Controls.Add(Me.comboTinVol)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Location = New System.Drawing.Point(85, 109)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMeshCreate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mřížka"
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Public WithEvents chkDiff As System.Windows.Forms.CheckBox
    Public WithEvents chkExist As System.Windows.Forms.CheckBox
    Public WithEvents chkDes As System.Windows.Forms.CheckBox
    Public WithEvents lblDiff As System.Windows.Forms.Label
    Public WithEvents lblExist As System.Windows.Forms.Label
    Public WithEvents lblDes As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents chkDrawGridTable As System.Windows.Forms.CheckBox
    Public WithEvents chkDrawPointsTable As System.Windows.Forms.CheckBox
    Public WithEvents txtLayer As System.Windows.Forms.TextBox
    Public WithEvents chkErase As System.Windows.Forms.CheckBox
    Public WithEvents chkPrefix As System.Windows.Forms.CheckBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents cmdPickGrid As System.Windows.Forms.Button
    Public WithEvents cmdPickAngle As System.Windows.Forms.Button
    Public WithEvents TextStepY As System.Windows.Forms.TextBox
    Public WithEvents TextStepX As System.Windows.Forms.TextBox
    Public WithEvents txtAng As System.Windows.Forms.TextBox
    Public WithEvents txtYbase As System.Windows.Forms.TextBox
    Public WithEvents txtXbase As System.Windows.Forms.TextBox
    Public WithEvents cmdPickBase As System.Windows.Forms.Button
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents StatList As System.Windows.Forms.ListBox
    Public WithEvents comboTinVol As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents lblComp As System.Windows.Forms.Label
    Public WithEvents lblBase As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
End Namespace
