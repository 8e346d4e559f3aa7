Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Namespace TalbeTia
Public Class frmRotatePointsByObjects

    ''' <summary>
    ''' OK and Cancel both only hide the form, so the point group selection is kept and the form can
    ''' be shown again.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub comboPointGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboPointGroups.SelectedIndexChanged

    End Sub

    Private Function setPropertyPoints(ByVal myTrans As Autodesk.AutoCAD.DatabaseServices.Transaction, ByRef myCogoPoint As Autodesk.Civil.DatabaseServices.CogoPoint, ByVal myEntities As ObjectId()) As Boolean
        Return True
    End Function

End Class
End Namespace
