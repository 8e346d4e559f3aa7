' Stand-in for Civil 3D's TinSurface.ExtractBorder: the outer edges of the surface's triangles joined
' into closed 3D polylines in model space.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.Civil.DatabaseServices
    Partial Public Class TinSurface
        ''' <summary>Edges of one triangle only, turned counter-clockwise and chained into loops; the stand-in
        ''' has no styles, so Plan and Model give the same polylines.</summary>
        Public Function ExtractBorder(settingsType As SurfaceExtractionSettingsType) As ObjectIdCollection
            Dim edges As New Dictionary(Of String, Point3d())
            For Each t In Triangles
                Dim v = {t.Vertex1.Location, t.Vertex2.Location, t.Vertex3.Location}
                If (v(1).X - v(0).X) * (v(2).Y - v(0).Y) - (v(1).Y - v(0).Y) * (v(2).X - v(0).X) < 0 Then v = {v(0), v(2), v(1)}
                For k = 0 To 2
                    Dim a = v(k), b = v((k + 1) Mod 3)
                    If edges.Remove(Key(b.X, b.Y) & ">" & Key(a.X, a.Y)) Then Continue For
                    edges(Key(a.X, a.Y) & ">" & Key(b.X, b.Y)) = {a, b}
                Next
            Next
            Dim from = edges.Values.GroupBy(Function(e) Key(e(0).X, e(0).Y)).ToDictionary(Function(g) g.Key, Function(g) g.ToList())
            Dim ids As New ObjectIdCollection
            While from.Count > 0
                Dim start = from.Keys.First(), k = start
                Dim pts As New Point3dCollection
                Do
                    Dim e = from(k)(0)
                    from(k).RemoveAt(0)
                    If from(k).Count = 0 Then from.Remove(k)
                    pts.Add(e(0))
                    k = Key(e(1).X, e(1).Y)
                Loop Until k = start
                ids.Add(AddToModel(Database, New Polyline3d(Poly3dType.SimplePoly, pts, True)))
            End While
            Return ids
        End Function
    End Class
End Namespace
