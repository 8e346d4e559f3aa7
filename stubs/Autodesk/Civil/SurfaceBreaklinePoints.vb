' Stand-in for Civil 3D's SurfaceDefinitionBreaklines.AddStandardBreaklines from 3D points.
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.Civil.DatabaseServices
    Partial Public Class SurfaceDefinitionBreaklines
        ''' <summary>One breakline through the points in their order.</summary>
        Public Sub AddStandardBreaklines(points As Point3dCollection, midOrdinateDistance As Double, maximumDistance As Double, weedingDistance As Double, weedingAngle As Double)
            Owner.Breaklines.Add(points.ToList())
            Owner.Rebuild()
        End Sub
    End Class
End Namespace
