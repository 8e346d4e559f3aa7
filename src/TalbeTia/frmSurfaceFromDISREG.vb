Option Compare Text

Namespace TalbeTia
''' <summary>
''' Dialog for building a surface from BOU, DIS and REG files; the file text boxes
''' and browse buttons start disabled in the designer.
''' </summary>
Public Class frmSurfaceFromDISREG

    Friend _SurfaceName As String
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Each file checkbox enables its own browse button: BOU Button3, DIS Button2, REG Button1.
    ''' </summary>
    Private Sub chkBOU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBOU.CheckedChanged

        If Me.chkBOU.Checked = True Then
            Me.Button3.Enabled = True
        Else
            Me.Button3.Enabled = False
        End If

    End Sub

    Private Sub chkDIS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDIS.CheckedChanged

        If Me.chkDIS.Checked = True Then
            Me.Button2.Enabled = True
        Else
            Me.Button2.Enabled = False
        End If

    End Sub

    Private Sub chkReg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReg.CheckedChanged

        If Me.chkReg.Checked = True Then
            Me.Button1.Enabled = True
        Else
            Me.Button1.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ChooseFile(txtRegFile, "REG files (*.reg)|*.reg")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ChooseFile(txtDisFile, "DIS files (*.dis)|*.dis")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChooseFile(txtBouFile, "BOU files (*.bou)|*.bou")
    End Sub

    ''' <summary>
    ''' Fills the box with the file chosen; the first file chosen names the surface.
    ''' </summary>
    Private Sub ChooseFile(ByVal box As TextBox, ByVal filter As String)
        Dim f As String = VbCompatibility.ShowFileOpenDialog(filter)
        If f = "" Then Exit Sub
        box.Text = f
        If _SurfaceName = "" Then _SurfaceName = IO.Path.GetFileNameWithoutExtension(f)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
