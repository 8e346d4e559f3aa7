' Dialog for turning points toward objects: OK sets DialogResult.OK and hides the form, and Cancel
' only hides it. setPropertyPoints works inside the caller's transaction, setting a point's marker
' rotation from the nearest curve.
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

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub comboPointGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles comboPointGroups.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Turns the point to the direction of the object nearest in plan, at the point of it closest to
    ''' the point; False when there is no object.
    ''' </summary>
    Friend Function setPropertyPoints(ByVal myTrans As Autodesk.AutoCAD.DatabaseServices.Transaction, ByRef myCogoPoint As Autodesk.Civil.DatabaseServices.CogoPoint, ByVal myEntities As ObjectId()) As Boolean
        ' Elevation is set to 0 so the search works from the point's plan position.
        Dim pt As New Point3d(myCogoPoint.Easting, myCogoPoint.Northing, 0)
        Dim nearest As Curve = Nothing
        Dim q As Point3d
        ' Distance is measured in XY only, ignoring the Z of the curve point.
        Dim planDistance = Function(a As Point3d) New Point2d(a.X, a.Y).GetDistanceTo(New Point2d(pt.X, pt.Y))
        For Each id In myEntities
            Dim c As Curve = myTrans.GetObject(id, OpenMode.ForRead)
            Dim cq = c.GetClosestPointTo(pt, False)
            ' The first curve is always taken, and later ones replace it only when strictly
            ' closer, so ties keep the earlier id.
            If nearest Is Nothing OrElse planDistance(cq) < planDistance(q) Then nearest = c : q = cq
        Next
        If nearest Is Nothing Then Return False
        ' The first derivative at the closest point gives the tangent, taken as an angle from the
        ' X axis.
        myCogoPoint.MarkerRotation = Utility.AngleFromXAxis(q, q + nearest.GetFirstDerivative(q))
        Return True
    End Function

End Class
End Namespace
