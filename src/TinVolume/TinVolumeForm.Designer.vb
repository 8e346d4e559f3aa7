Option Compare Text
Namespace TinVolume
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TinVolumeForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Tips As System.Windows.Forms.ToolTip
    Public WithEvents txtPH As System.Windows.Forms.TextBox
    Public WithEvents txtTH As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents chkPrefix As System.Windows.Forms.CheckBox
    Public WithEvents chkErase As System.Windows.Forms.CheckBox
    Public WithEvents txtPoLayer As System.Windows.Forms.TextBox
    Public WithEvents txtTriLayer As System.Windows.Forms.TextBox
    Public WithEvents pb1 As System.Windows.Forms.ProgressBar
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents chkTinPoints As System.Windows.Forms.CheckBox
    Public WithEvents chkTraing2dwg As System.Windows.Forms.CheckBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents StatList As System.Windows.Forms.ListBox
    Public WithEvents comboTinVol As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents lblComp As System.Windows.Forms.Label
    Public WithEvents lblBase As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Tips = New ToolTip(Me.components)
        Me.Frame1 = New GroupBox With {.Text = "Volume surface", .Location = New Point(8, 8), .Size = New Size(400, 196)}
        Me._Label1_0 = New Label With {.Text = "Volume surface:", .Location = New Point(8, 22), .AutoSize = True}
        Me.comboTinVol = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(120, 18), .Size = New Size(270, 21)}
        Me._Label1_1 = New Label With {.Text = "Base:", .Location = New Point(8, 48), .AutoSize = True}
        Me.lblBase = New Label With {.Text = "", .Location = New Point(120, 48), .AutoSize = True}
        Me._Label1_2 = New Label With {.Text = "Comparison:", .Location = New Point(8, 68), .AutoSize = True}
        Me.lblComp = New Label With {.Text = "", .Location = New Point(120, 68), .AutoSize = True}
        Me._Label1_3 = New Label With {.Text = "Volumes:", .Location = New Point(8, 90), .AutoSize = True}
        Me.StatList = New ListBox With {.Location = New Point(120, 88), .Size = New Size(270, 56)}
        Me.Label1 = New Label With {.Text = "Depth = comparison - base", .Location = New Point(8, 150), .AutoSize = True}
        Me.Label2 = New Label With {.Text = "Cut: comparison below base", .Location = New Point(8, 170), .AutoSize = True}
        Me.Label3 = New Label With {.Text = "Fill: comparison above base", .Location = New Point(200, 170), .AutoSize = True}
        Me.Frame1.Controls.AddRange(New Control() {Me._Label1_0, Me.comboTinVol, Me._Label1_1, Me.lblBase, Me._Label1_2, Me.lblComp, Me._Label1_3, Me.StatList, Me.Label1, Me.Label2, Me.Label3})
        Me.Frame2 = New GroupBox With {.Text = "Draw", .Location = New Point(8, 208), .Size = New Size(400, 46)}
        Me.chkTraing2dwg = New CheckBox With {.Text = "Triangles", .Checked = True, .Location = New Point(8, 18), .AutoSize = True}
        Me.chkTinPoints = New CheckBox With {.Text = "Points", .Location = New Point(200, 18), .AutoSize = True}
        Me.Frame2.Controls.AddRange(New Control() {Me.chkTraing2dwg, Me.chkTinPoints})
        Me.Frame3 = New GroupBox With {.Text = "Layers and texts", .Location = New Point(8, 258), .Size = New Size(400, 128)}
        Me.Label4 = New Label With {.Text = "Triangle layer:", .Location = New Point(8, 22), .AutoSize = True}
        Me.txtTriLayer = New TextBox With {.Text = "VOLUME_TRIANGLES", .Location = New Point(120, 18), .Size = New Size(150, 20)}
        Me.Label5 = New Label With {.Text = "Point layer:", .Location = New Point(8, 48), .AutoSize = True}
        Me.txtPoLayer = New TextBox With {.Text = "VOLUME_POINTS", .Location = New Point(120, 44), .Size = New Size(150, 20)}
        Me.Label6 = New Label With {.Text = "Triangle text height:", .Location = New Point(8, 74), .AutoSize = True}
        Me.txtTH = New TextBox With {.Text = "1", .Location = New Point(120, 70), .Size = New Size(60, 20)}
        Me.Label7 = New Label With {.Text = "Point text height:", .Location = New Point(8, 100), .AutoSize = True}
        Me.txtPH = New TextBox With {.Text = "0.5", .Location = New Point(120, 96), .Size = New Size(60, 20)}
        Me.chkErase = New CheckBox With {.Text = "Erase both layers first", .Location = New Point(200, 72), .AutoSize = True}
        Me.chkPrefix = New CheckBox With {.Text = "+ before fill depths", .Location = New Point(200, 98), .AutoSize = True}
        Me.Frame3.Controls.AddRange(New Control() {Me.Label4, Me.txtTriLayer, Me.Label5, Me.txtPoLayer, Me.Label6, Me.txtTH, Me.Label7, Me.txtPH, Me.chkErase, Me.chkPrefix})
        Me.pb1 = New ProgressBar With {.Location = New Point(8, 392), .Size = New Size(400, 14)}
        Me.cmdOK = New Button With {.Text = "OK", .Location = New Point(252, 414), .Size = New Size(75, 23)}
        Me.cmdCancel = New Button With {.Text = "Cancel", .Location = New Point(333, 414), .Size = New Size(75, 23)}
        Me.ClientSize = New Size(416, 446)
        Me.Controls.AddRange(New Control() {Me.Frame1, Me.Frame2, Me.Frame3, Me.pb1, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "TIN volume annotation"
    End Sub

End Class
End Namespace
