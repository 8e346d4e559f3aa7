' A dialog that records which entity kinds should be exported and hides itself. The caller then
' reads isCancelled and sFilterString. OK sets isCancelled to False and builds the filter, while
' Cancel sets isCancelled to True and leaves the filter as it was.
Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Namespace TalbeTia
Public Class frmDISREGEXPORT1
    Public isCancelled As Boolean
    Public sFilterString As String

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The filter is cleared first so that showing the dialog again does not append to the
        ' previous result.
        sFilterString = vbNullString
        ' The kinds ticked whose output (REG for points and blocks, DIS for polylines) is ticked.
        For Each c In New CheckBox() {chkACPOINT, chkACBLOCK, chkCIVILPOINT, chk2DPOLY, chk3DPOLY}
            ' A kind is kept only if its own box and its output box are both ticked. The text
            ' after the "chk" prefix is appended with a trailing comma, so chk2DPOLY adds
            ' "2DPOLY,". For example, a ticked chk3DPOLY with chkDoDIS unticked adds nothing, and
            ' nothing ticked leaves the filter empty.
            If c.Checked AndAlso If(c.Name.EndsWith("POLY"), chkDoDIS, chkDoREG).Checked Then sFilterString &= c.Name.Substring(3) & ","
        Next

        isCancelled = False

        ' The form is hidden rather than closed, so the caller can still read both public fields.
        Me.Hide()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        isCancelled = True
        Me.Hide()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sFilterString = vbNullString

    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        isCancelled = True
        Me.Hide()
    End Sub



End Class
End Namespace
