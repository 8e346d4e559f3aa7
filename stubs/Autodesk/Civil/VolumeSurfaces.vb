' Stand-in for Civil 3D's volume surfaces (Autodesk.Civil.DatabaseServices): TIN and grid volume surfaces
' whose elevation is the comparison surface less the base surface, with their cut, fill and net volumes.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports NetTopologySuite.Geometries

Namespace Autodesk.Civil.DatabaseServices
    Public Interface IVolumeSurface
        Function GetVolumeProperties() As VolumeSurfaceProperties
    End Interface

    Public NotInheritable Class VolumeSurfaceProperties
        Public ReadOnly Property BaseSurface As ObjectId
        Public ReadOnly Property ComparisonSurface As ObjectId
        ''' <summary>Where the comparison surface lies below the base.</summary>
        Public ReadOnly Property UnadjustedCutVolume As Double
        ''' <summary>Where the comparison surface lies above the base.</summary>
        Public ReadOnly Property UnadjustedFillVolume As Double
        ''' <summary>Fill less cut.</summary>
        Public ReadOnly Property UnadjustedNetVolume As Double
            Get
                Return UnadjustedFillVolume - UnadjustedCutVolume
            End Get
        End Property

        ''' <summary>Integrates the depth (the faces' Z, linear on each face) exactly: a face's part above zero,
        ''' either the corner piece cut off by the zero line or the whole less such a piece, is fill.</summary>
        Friend Sub New(baseId As ObjectId, comparisonId As ObjectId, faces As TinSurfaceTriangleCollection)
            BaseSurface = baseId : ComparisonSurface = comparisonId
            For Each t In faces
                Dim p = {t.Vertex1.Location, t.Vertex2.Location, t.Vertex3.Location}
                Dim d = p.Select(Function(q) q.Z).ToArray()
                Dim area = Math.Abs((p(1).X - p(0).X) * (p(2).Y - p(0).Y) - (p(2).X - p(0).X) * (p(1).Y - p(0).Y)) / 2
                Dim total = area * d.Sum() / 3
                Dim corner = Function(i As Integer) area * d(i) ^ 3 / (3 * (d(i) - d((i + 1) Mod 3)) * (d(i) - d((i + 2) Mod 3)))
                Dim up = d.Count(Function(v) v > 0), fill = 0.0
                If up = 3 Then fill = total
                If up = 1 Then fill = corner(Array.FindIndex(d, Function(v) v > 0))
                If up = 2 Then fill = total - corner(Array.FindIndex(d, Function(v) v <= 0))
                _UnadjustedFillVolume += fill
                _UnadjustedCutVolume += fill - total
            Next
        End Sub
    End Class

    ''' <summary>What both kinds of volume surface share.</summary>
    Friend Module VolumeMath
        Friend Function Tin(id As ObjectId) As TinSurface
            Return CType(id.GetObject(OpenMode.ForRead), TinSurface)
        End Function
        ''' <summary>The faces, built again only when either TIN was rebuilt since.</summary>
        Friend Function Cached(ByRef cache As Object(), baseId As ObjectId, comparisonId As ObjectId, build As Func(Of TinSurface, TinSurface, TinSurfaceTriangleCollection)) As TinSurfaceTriangleCollection
            Dim b = Tin(baseId), c = Tin(comparisonId)
            If cache Is Nothing OrElse cache(0) IsNot b.Triangles OrElse cache(1) IsNot c.Triangles Then cache = {b.Triangles, c.Triangles, build(b, c)}
            Return CType(cache(2), TinSurfaceTriangleCollection)
        End Function
        Friend Function Find(db As Database, name As String) As ObjectId
            Dim s = Entity.Civil(db).ModelObjects(Of TinSurface)().FirstOrDefault(Function(x) x.Name = name)
            If s Is Nothing Then Throw New FormatException("No TIN surface " & name)
            Return s.ObjectId
        End Function
        ''' <summary>The elevation of t's plane at x,y, also just outside t.</summary>
        Friend Function PlaneZ(t As TinSurfaceTriangle, x As Double, y As Double) As Double
            Dim a = t.Vertex1.Location, b = t.Vertex2.Location, c = t.Vertex3.Location
            Dim den = (b.Y - c.Y) * (a.X - c.X) + (c.X - b.X) * (a.Y - c.Y)
            Dim l1 = ((b.Y - c.Y) * (x - c.X) + (c.X - b.X) * (y - c.Y)) / den
            Dim l2 = ((c.Y - a.Y) * (x - c.X) + (a.X - c.X) * (y - c.Y)) / den
            Return l1 * a.Z + l2 * b.Z + (1 - l1 - l2) * c.Z
        End Function
        Friend Function ZAt(faces As TinSurfaceTriangleCollection, x As Double, y As Double) As Double
            For Each t In faces
                Dim e = t.ElevationAt(x, y)
                If e.HasValue Then Return e.Value
            Next
            Throw New PointNotOnEntityException("Point not on the surface")
        End Function
        Friend Function Vertices(faces As TinSurfaceTriangleCollection) As TinSurfaceVertexCollection
            Dim r As New TinSurfaceVertexCollection
            r.AddRange(faces.SelectMany(Function(t) {t.Vertex1, t.Vertex2, t.Vertex3}).GroupBy(Function(v) Math.Round(v.Location.X, 6) & "|" & Math.Round(v.Location.Y, 6)).Select(Function(g) g.First()))
            Return r
        End Function
        Friend Function Describe(s As Surface, baseId As ObjectId, comparisonId As ObjectId) As String
            Dim p = CType(s, IVolumeSurface).GetVolumeProperties()
            Return DrawingFile.Str(s.Name) & " " & DrawingFile.Str(Tin(baseId).Name) & " " & DrawingFile.Str(Tin(comparisonId).Name) &
                " cut=" & DrawingFile.Num(p.UnadjustedCutVolume) & " fill=" & DrawingFile.Num(p.UnadjustedFillVolume) & " net=" & DrawingFile.Num(p.UnadjustedNetVolume)
        End Function
    End Module

    <FileKind("TINVOLUME")>
    Public NotInheritable Class TinVolumeSurface
        Inherits Surface
        Implements IVolumeSurface
        Friend BaseId, ComparisonId As ObjectId
        Private _cache As Object()

        Public Shared Function Create(surfaceName As String, baseSurfaceId As ObjectId, comparisonSurfaceId As ObjectId) As ObjectId
            Return AddToModel(baseSurfaceId.Database, New TinVolumeSurface With {.Name = surfaceName, .BaseId = baseSurfaceId, .ComparisonId = comparisonSurfaceId})
        End Function

        ''' <summary>The overlap of the two TINs in pieces where both are planar: each base triangle cut with
        ''' each comparison triangle (NetTopologySuite), fanned into triangles; Z is comparison less base.</summary>
        Friend Function Faces() As TinSurfaceTriangleCollection
            Return VolumeMath.Cached(_cache, BaseId, ComparisonId, AddressOf Build)
        End Function
        Private Shared Function Build(b As TinSurface, c As TinSurface) As TinSurfaceTriangleCollection
            Dim r As New TinSurfaceTriangleCollection
            Dim gf As New GeometryFactory()
            Dim poly = Function(t As TinSurfaceTriangle) gf.CreatePolygon({t.Vertex1, t.Vertex2, t.Vertex3, t.Vertex1}.Select(Function(v) New Coordinate(v.Location.X, v.Location.Y)).ToArray())
            Dim comp = c.Triangles.Select(Function(t) Tuple.Create(t, poly(t))).ToList()
            For Each tb In b.Triangles
                Dim pb = poly(tb)
                For Each tc In comp.Where(Function(x) x.Item2.EnvelopeInternal.Intersects(pb.EnvelopeInternal))
                    Dim g = pb.Intersection(tc.Item2)
                    For n = 0 To g.NumGeometries - 1
                        If Not TypeOf g.GetGeometryN(n) Is Polygon Then Continue For
                        Dim k = g.GetGeometryN(n).Coordinates.Select(Function(q) New Point3d(q.X, q.Y, VolumeMath.PlaneZ(tc.Item1, q.X, q.Y) - VolumeMath.PlaneZ(tb, q.X, q.Y))).ToArray()
                        For i = 1 To k.Length - 3
                            If Math.Abs((k(i).X - k(0).X) * (k(i + 1).Y - k(0).Y) - (k(i + 1).X - k(0).X) * (k(i).Y - k(0).Y)) > 0.000000001 Then r.Add(New TinSurfaceTriangle(k(0), k(i), k(i + 1)))
                        Next
                    Next
                Next
            Next
            Return r
        End Function

        Public Function GetVolumeProperties() As VolumeSurfaceProperties Implements IVolumeSurface.GetVolumeProperties
            Return New VolumeSurfaceProperties(BaseId, ComparisonId, Faces())
        End Function
        Public Function GetTriangles(includeInvisibleTriangles As Boolean) As TinSurfaceTriangleCollection
            Dim r As New TinSurfaceTriangleCollection
            r.AddRange(Faces())
            Return r
        End Function
        Public ReadOnly Property Vertices As TinSurfaceVertexCollection
            Get
                Return VolumeMath.Vertices(Faces())
            End Get
        End Property
        ''' <summary>Comparison less base at x,y; a point outside either surface throws.</summary>
        Public Overrides Function FindElevationAtXY(x As Double, y As Double) As Double
            Return VolumeMath.ZAt(Faces(), x, y)
        End Function

        Friend Overrides Function Describe() As String
            Return VolumeMath.Describe(Me, BaseId, ComparisonId)
        End Function
        ''' <summary>TINVOLUME "name" "base" "comparison"</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Return New TinVolumeSurface With {.Name = a.Fields(0), .BaseId = VolumeMath.Find(db, a.Fields(1)), .ComparisonId = VolumeMath.Find(db, a.Fields(2))}
        End Function
    End Class

    <FileKind("GRIDVOLUME")>
    Public NotInheritable Class GridVolumeSurface
        Inherits Surface
        Implements IVolumeSurface
        Friend BaseId, ComparisonId As ObjectId
        Private _cache As Object()
        Friend SpacingX, SpacingY, Orientation As Double

        Public Shared Function Create(surfaceName As String, baseSurfaceId As ObjectId, comparisonSurfaceId As ObjectId, spacingX As Double, spacingY As Double, orientation As Double) As ObjectId
            Return AddToModel(baseSurfaceId.Database, New GridVolumeSurface With {.Name = surfaceName, .BaseId = baseSurfaceId, .ComparisonId = comparisonSurfaceId,
                              .SpacingX = spacingX, .SpacingY = spacingY, .Orientation = orientation})
        End Function

        ''' <summary>Grid nodes at i * SpacingX, j * SpacingY from the origin, turned by Orientation (radians),
        ''' hold comparison less base; a cell whose four nodes lie on both surfaces counts, as two triangles.</summary>
        Friend Function Faces() As TinSurfaceTriangleCollection
            Return VolumeMath.Cached(_cache, BaseId, ComparisonId, AddressOf Build)
        End Function
        Private Function Build(b As TinSurface, c As TinSurface) As TinSurfaceTriangleCollection
            Dim cs = Math.Cos(Orientation), sn = Math.Sin(Orientation)
            Dim node = Function(i As Integer, j As Integer) As Point3d?
                           Dim x = i * SpacingX * cs - j * SpacingY * sn, y = i * SpacingX * sn + j * SpacingY * cs
                           Try
                               Return New Point3d(x, y, c.FindElevationAtXY(x, y) - b.FindElevationAtXY(x, y))
                           Catch ex As PointNotOnEntityException
                               Return Nothing
                           End Try
                       End Function
            Dim r As New TinSurfaceTriangleCollection
            Dim pts = b.Vertices.Select(Function(v) v.Location).ToList()
            If pts.Count = 0 Then Return r
            Dim u = pts.Select(Function(p) (p.X * cs + p.Y * sn) / SpacingX).ToList(), w = pts.Select(Function(p) (p.Y * cs - p.X * sn) / SpacingY).ToList()
            For i = CInt(Math.Floor(u.Min())) To CInt(Math.Ceiling(u.Max())) - 1
                For j = CInt(Math.Floor(w.Min())) To CInt(Math.Ceiling(w.Max())) - 1
                    Dim p = {node(i, j), node(i + 1, j), node(i + 1, j + 1), node(i, j + 1)}
                    If p.Any(Function(q) Not q.HasValue) Then Continue For
                    r.Add(New TinSurfaceTriangle(p(0).Value, p(1).Value, p(2).Value))
                    r.Add(New TinSurfaceTriangle(p(0).Value, p(2).Value, p(3).Value))
                Next
            Next
            Return r
        End Function

        Public Function GetVolumeProperties() As VolumeSurfaceProperties Implements IVolumeSurface.GetVolumeProperties
            Return New VolumeSurfaceProperties(BaseId, ComparisonId, Faces())
        End Function
        ''' <summary>Comparison less base at x,y, linear across each half cell; a point off the grid throws.</summary>
        Public Overrides Function FindElevationAtXY(x As Double, y As Double) As Double
            Return VolumeMath.ZAt(Faces(), x, y)
        End Function

        Friend Overrides Function Describe() As String
            Return VolumeMath.Describe(Me, BaseId, ComparisonId) & " spacing=" & DrawingFile.Num(SpacingX)
        End Function
        ''' <summary>GRIDVOLUME "name" "base" "comparison" spacing=s (both directions, orientation 0)</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim s = Double.Parse(a.Opt("spacing", "1"), Globalization.CultureInfo.InvariantCulture)
            Return New GridVolumeSurface With {.Name = a.Fields(0), .BaseId = VolumeMath.Find(db, a.Fields(1)), .ComparisonId = VolumeMath.Find(db, a.Fields(2)), .SpacingX = s, .SpacingY = s}
        End Function
    End Class
End Namespace
