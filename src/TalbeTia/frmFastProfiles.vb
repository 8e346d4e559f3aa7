Option Compare Text

Imports Microsoft.VisualBasic
Imports Autodesk.Civil.ApplicationServices

Namespace TalbeTia
''' <summary>
''' Dialog that lists the drawing's surfaces and fills lstBox1 through test.fFillCorridorComboList.
''' OK sets DialogResult to OK, and both OK and Cancel only hide the form.
''' </summary>
Public Class frmFastProfiles

    Private Sub frmFastProfiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each surface ID is opened for read only to get its name, and the names keep the order
        ' GetSurfaceIds returns.
        For Each id In CivilApplication.ActiveDocument.GetSurfaceIds()
            ComboSurf.Items.Add(CType(id.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead), Autodesk.Civil.DatabaseServices.Surface).Name)
        Next
        ' The first surface is preselected. A drawing without surfaces leaves the combo empty with
        ' no selection.
        If ComboSurf.Items.Count > 0 Then ComboSurf.SelectedIndex = 0
        test.fFillCorridorComboList(Me.lstBox1)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        DesignCheckSelectAllItemsInASettingsList(Me.lstBox1)

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        DesignCheckClearSelectionInASettingsList(Me.lstBox1)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel sets no DialogResult here before hiding.
        Me.Hide()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Hide leaves the instance and its checked items intact for the next showing.
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub
End Class
End Namespace
