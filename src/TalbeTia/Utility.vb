Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

Namespace TalbeTia
Public Class Utility

    ''' <summary>
    ''' The array is cloned, so the caller's array stays as it was even though it is passed ByRef.
    ''' Only the first two entries move, so a third entry such as Z is kept.
    ''' </summary>
    Public Shared Function Polar_Point(ByRef dpo() As Double, ByVal dAngle As Double, ByVal dDist As Double)
        Dim r = CType(dpo.Clone(), Double())
        r(0) += dDist * Math.Cos(dAngle)
        r(1) += dDist * Math.Sin(dAngle)
        Return r
    End Function

    Public Shared Function Polar_Point(ByRef dpo As Point3d, ByVal dAngle As Double, ByVal dDist As Double) As Point3d
        Return New Point3d(dpo.X + dDist * Math.Cos(dAngle), dpo.Y + dDist * Math.Sin(dAngle), dpo.Z)
    End Function


    Public Shared Function AngleFromXAxis(ByRef dpo1() As Double, ByRef dpo2() As double) As Double
        ' Atan2 returns angles from -π to π. Negative results get 2π added, so from (0,0) to
        ' (0,-1) gives 3π/2 instead of -π/2.
        Dim a = Math.Atan2(dpo2(1) - dpo1(1), dpo2(0) - dpo1(0))
        Return If(a < 0, a + 2 * Math.PI, a)
    End Function

    Public Shared Function AngleFromXAxis(ByRef dpo1 As Point3d, ByRef dpo2 As Point3d) As Double
        ' ToArray also carries Z, but only the X and Y entries are read.
        Return AngleFromXAxis(dpo1.ToArray(), dpo2.ToArray())
    End Function

    Public Shared Function AngleFromXAxis(ByRef dpo1 As Point2d, ByRef dpo2 As Point2d) As Double
        Return AngleFromXAxis(New Double() {dpo1.X, dpo1.Y}, New Double() {dpo2.X, dpo2.Y})
    End Function

End Class
End Namespace
