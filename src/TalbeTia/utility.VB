Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

Namespace TalbeTia
Public Class Utility

    Public Shared Function Polar_Point(ByRef dpo() As Double, ByVal dAngle As Double, ByVal dDist As Double)


    End Function

    Public Shared Function Polar_Point(ByRef dpo As Point3d, ByVal dAngle As Double, ByVal dDist As Double) As Point3d


    End Function


    Public Shared Function AngleFromXAxis(ByRef dpo1() As Double, ByRef dpo2() As double) As Double


    End Function

    Public Shared Function AngleFromXAxis(ByRef dpo1 As Point3d, ByRef dpo2 As Point3d) As Double


    End Function

    Public Shared Function AngleFromXAxis(ByRef dpo1 As Point2d, ByRef dpo2 As Point2d) As Double


    End Function

End Class
End Namespace
