Imports Autodesk.AutoCAD.ApplicationServices
Imports AcadApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace TalbeTia
''' <summary>
''' Asks for a file name: typed in the box or chosen with "...". FileDialogModeNum 1 opens a file, 2
''' saves one. A name without a folder goes into SelectedDirectory, or the drawing's folder. Cancel
''' leaves FileNameText empty.
''' </summary>
Public Class frmGetFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is both input and output: Load shows its value in the box, OK replaces it with the full
    ''' path, and Cancel or an empty box leaves it empty.
    ''' </summary>
    Public FileNameText As String = ""
    ''' <summary>
    ''' If this is left empty, Load fills it from DWGPREFIX. It must be set before the form is
    ''' shown.
    ''' </summary>
    Public SelectedDirectory As String = ""
    Public FilesOfType As String = "All files (*.*)|*.*"
    Public DialogTitle As String = ""
    ''' <summary>
    ''' Only the value 2 makes Browse open a SaveFileDialog; every other value opens an
    ''' OpenFileDialog.
    ''' </summary>
    Public FileDialogModeNum As Integer = 1

    Friend WithEvents txtFileName As New TextBox With {.Left = 10, .Top = 10, .Width = 330}
    Friend WithEvents cmdBrowse As New Button With {.Left = 345, .Top = 9, .Width = 30, .Text = "..."}
    Friend WithEvents cmdOK As New Button With {.Left = 215, .Top = 40, .Width = 75, .Text = "OK"}
    Friend WithEvents cmdCancel As New Button With {.Left = 300, .Top = 40, .Width = 75, .Text = "Cancel"}

    Public Sub New()
        ClientSize = New Size(385, 75)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.AddRange({txtFileName, cmdBrowse, cmdOK, cmdCancel})
        ' Enter runs cmdOK_Click and Esc runs cmdCancel_Click, so both keys pass through the same
        ' handlers as the buttons.
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub frmGetFile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = DialogTitle
        If SelectedDirectory = "" Then SelectedDirectory = AcadApp.GetSystemVariable("DWGPREFIX")
        txtFileName.Text = FileNameText
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Dim dlg As FileDialog = If(FileDialogModeNum = 2, New SaveFileDialog, New OpenFileDialog)
        dlg.Filter = FilesOfType
        dlg.Title = DialogTitle
        dlg.InitialDirectory = SelectedDirectory
        If dlg.ShowDialog(Me) = DialogResult.OK Then txtFileName.Text = dlg.FileName
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        ' A bare name such as pts.reg gets SelectedDirectory put in front of it. A full path from
        ' Browse stays as it is, because Path.Combine returns a rooted second argument unchanged.
        FileNameText = If(txtFileName.Text.Trim() = "", "", IO.Path.Combine(SelectedDirectory, txtFileName.Text.Trim()))
        DialogResult = DialogResult.OK
        ' Setting DialogResult ends the modal call. The form is only hidden, so the caller can
        ' still read FileNameText afterwards.
        Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' An empty FileNameText is what callers such as AskFileName treat as no file given.
        FileNameText = ""
        DialogResult = DialogResult.Cancel
        Hide()
    End Sub
End Class
End Namespace
