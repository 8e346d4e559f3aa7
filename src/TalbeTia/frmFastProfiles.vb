Option Compare Text

Imports Microsoft.VisualBasic

Namespace TalbeTia
Public Class frmFastProfiles

    Private Sub Button1_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles Button1.Click

        DesignCheckSelectAllItemsInASettingsList(Me.lstBox1)

    End Sub

    Private Sub Button2_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles Button2.Click
        DesignCheckClearSelectionInASettingsList(Me.lstBox1)
    End Sub

    Private Sub cmdCancel_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub cmdOk_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles cmdOk.Click
        ' Hide leaves the instance and its checked items intact for the next showing.
        Me.Hide()
    End Sub
End Class
End Namespace
