' Stand-in for Civil 3D's surfaces (Autodesk.Civil.DatabaseServices): TIN surfaces built from
' points, breaklines, an outer boundary and a maximum triangle length, triangulated with
' NetTopologySuite.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Triangulate

Namespace Autodesk.Civil
    Public Enum SurfaceBoundaryType
        Outer = 0
        Hide = 1
        Show = 2
        DataClip = 3
    End Enum

    Public Enum SurfaceExtractionSettingsType
        Plan = 0
        Model = 1
    End Enum
End Namespace

Namespace Autodesk.Civil.DatabaseServices
    Public MustInherit Class Surface
        Inherits Entity
        ''' <summary>The elevation at a plan point; a point outside the surface throws.</summary>
        Public MustOverride Function FindElevationAtXY(x As Double, y As Double) As Double
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_" & FileKind & "_SURFACE"
            End Get
        End Property
    End Class

    Public Class TinSurfaceVertex
        Public ReadOnly Property Location As Point3d
        Friend Sub New(p As Point3d)
            Location = p
        End Sub
    End Class

    Public Class TinSurfaceTriangle
        Public ReadOnly Property Vertex1 As TinSurfaceVertex
        Public ReadOnly Property Vertex2 As TinSurfaceVertex
        Public ReadOnly Property Vertex3 As TinSurfaceVertex
        Friend Sub New(a As Point3d, b As Point3d, c As Point3d)
            Vertex1 = New TinSurfaceVertex(a) : Vertex2 = New TinSurfaceVertex(b) : Vertex3 = New TinSurfaceVertex(c)
        End Sub
        ''' <summary>The plane's elevation at x,y, or Nothing when the point is outside.</summary>
        Friend Function ElevationAt(x As Double, y As Double) As Double?
            Dim a = Vertex1.Location, b = Vertex2.Location, c = Vertex3.Location
            Dim den = (b.Y - c.Y) * (a.X - c.X) + (c.X - b.X) * (a.Y - c.Y)
            If Math.Abs(den) < 0.000000000001 Then Return Nothing
            Dim l1 = ((b.Y - c.Y) * (x - c.X) + (c.X - b.X) * (y - c.Y)) / den
            Dim l2 = ((c.Y - a.Y) * (x - c.X) + (a.X - c.X) * (y - c.Y)) / den
            Dim l3 = 1 - l1 - l2
            If l1 < -0.000000001 OrElse l2 < -0.000000001 OrElse l3 < -0.000000001 Then Return Nothing
            Return l1 * a.Z + l2 * b.Z + l3 * c.Z
        End Function
    End Class

    Public Class TinSurfaceTriangleCollection
        Inherits List(Of TinSurfaceTriangle)
    End Class

    Public Class TinSurfaceVertexCollection
        Inherits List(Of TinSurfaceVertex)
    End Class

    Public Class TinSurfaceBuildOptions
        Public Property UseMaximumTriangleLength As Boolean
        Public Property MaximumTriangleLength As Double
    End Class

    Public Class SurfaceDefinitionBreaklines
        Friend ReadOnly Owner As TinSurface
        Friend Sub New(owner As TinSurface)
            Me.Owner = owner
        End Sub
        ''' <summary>Each curve's vertices become surface points joined by edges the triangulation keeps.</summary>
        Public Sub AddStandardBreaklines(entities As ObjectIdCollection, midOrdinateDistance As Double, maximumDistance As Double, weedingDistance As Double, weedingAngle As Double)
            For Each id In entities
                Dim c = CType(id.GetObject(OpenMode.ForRead), Curve)
                Owner.Breaklines.Add(Enumerable.Range(0, CInt(c.EndParam) + 1).Select(Function(i) c.GetPointAtParameter(i)).ToList())
            Next
            Owner.Rebuild()
        End Sub
    End Class

    Public Class SurfaceDefinitionBoundaries
        Friend ReadOnly Owner As TinSurface
        Friend Sub New(owner As TinSurface)
            Me.Owner = owner
        End Sub
        ''' <summary>An outer boundary keeps only the triangles inside it.</summary>
        Public Sub AddBoundaries(entities As ObjectIdCollection, midOrdinateDistance As Double, type As SurfaceBoundaryType, useNonDestructiveBreakline As Boolean)
            For Each id In entities
                Dim c = CType(id.GetObject(OpenMode.ForRead), Curve)
                If type = SurfaceBoundaryType.Outer Then Owner.OuterBoundaries.Add(Enumerable.Range(0, CInt(c.EndParam) + 1).Select(Function(i) c.GetPointAtParameter(i)).ToList())
            Next
            Owner.Rebuild()
        End Sub
    End Class

    <FileKind("TIN")>
    Partial Public Class TinSurface
        Inherits Surface
        Friend ReadOnly Points As New List(Of Point3d)
        Friend ReadOnly Breaklines As New List(Of List(Of Point3d))
        Friend ReadOnly OuterBoundaries As New List(Of List(Of Point3d))
        Friend Triangles As New TinSurfaceTriangleCollection
        Public ReadOnly Property BuildOptions As New TinSurfaceBuildOptions
        Public ReadOnly Property BreaklinesDefinition As SurfaceDefinitionBreaklines
        Public ReadOnly Property BoundariesDefinition As SurfaceDefinitionBoundaries
        Public Sub New()
            BreaklinesDefinition = New SurfaceDefinitionBreaklines(Me)
            BoundariesDefinition = New SurfaceDefinitionBoundaries(Me)
        End Sub

        Public Shared Function Create(database As Database, surfaceName As String) As ObjectId
            Return AddToModel(database, New TinSurface With {.Name = surfaceName})
        End Function

        Public Sub AddVertices(points As Point3dCollection)
            Me.Points.AddRange(points)
            Rebuild()
        End Sub
        Public Sub AddVertex(location As Point3d)
            Points.Add(location)
            Rebuild()
        End Sub

        ''' <summary>Triangulates the points and breakline vertices (Delaunay, breakline edges kept), then
        ''' drops triangles outside the outer boundaries and those with a side over the maximum length.</summary>
        Public Sub Rebuild()
            Triangles = New TinSurfaceTriangleCollection
            Dim all = Points.Concat(Breaklines.SelectMany(Function(b) b)).ToList()
            Dim z As New Dictionary(Of String, Double)
            For Each p In all
                z(Key(p.X, p.Y)) = p.Z
            Next
            If z.Count < 3 Then Return
            Dim gf As New GeometryFactory()
            Dim sites = gf.CreateMultiPointFromCoords(all.Select(Function(p) New Coordinate(p.X, p.Y)).ToArray())
            Dim builder As New DelaunayTriangulationBuilder With {.Tolerance = 0.000001}
            builder.SetSites(sites)
            Dim polys = Constrained(builder.GetSubdivision(), gf)
            Dim bounds = OuterBoundaries.Select(Function(l) gf.CreatePolygon(l.Select(Function(p) New Coordinate(p.X, p.Y)).Concat({New Coordinate(l(0).X, l(0).Y)}).ToArray())).ToList()
            For i = 0 To polys.NumGeometries - 1
                Dim c = polys.GetGeometryN(i).Coordinates
                Dim v = Enumerable.Range(0, 3).Select(Function(k) New Point3d(c(k).X, c(k).Y, ZAt(c(k), z))).ToArray()
                If BuildOptions.UseMaximumTriangleLength AndAlso BuildOptions.MaximumTriangleLength > 0 AndAlso
                   Enumerable.Range(0, 3).Any(Function(k) Plan(v(k), v((k + 1) Mod 3)) > BuildOptions.MaximumTriangleLength) Then Continue For
                Dim centroid = gf.CreatePoint(New Coordinate((v(0).X + v(1).X + v(2).X) / 3, (v(0).Y + v(1).Y + v(2).Y) / 3))
                If bounds.Count > 0 AndAlso Not bounds.Any(Function(b) b.Contains(centroid)) Then Continue For
                Triangles.Add(New TinSurfaceTriangle(v(0), v(1), v(2)))
            Next
        End Sub
        Private Shared Function Key(x As Double, y As Double) As String
            Return Math.Round(x, 6).ToString(Globalization.CultureInfo.InvariantCulture) & "|" & Math.Round(y, 6).ToString(Globalization.CultureInfo.InvariantCulture)
        End Function
        Private Shared Function Plan(a As Point3d, b As Point3d) As Double
            Return Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
        End Function
        ''' <summary>A point the triangulation added on a breakline takes the breakline's elevation there.</summary>
        Private Function ZAt(c As Coordinate, z As Dictionary(Of String, Double)) As Double
            Dim v As Double
            If z.TryGetValue(Key(c.X, c.Y), v) Then Return v
            For Each l In Breaklines
                For i = 0 To l.Count - 2
                    Dim seg As New Line(l(i), l(i + 1))
                    Dim q = seg.GetClosestPointTo(New Point3d(c.X, c.Y, 0), False)
                    If Plan(q, New Point3d(c.X, c.Y, 0)) < 0.0001 Then Return q.Z
                Next
            Next
            Return 0
        End Function

        ''' <summary>
        ''' The flag is ignored: Rebuild discards triangles outside the boundaries or over the
        ''' maximum length, so none are ever invisible, while Civil 3D keeps such triangles and
        ''' returns them when includeInvisibleTriangles is true.
        ''' </summary>
        Public Function GetTriangles(includeInvisibleTriangles As Boolean) As TinSurfaceTriangleCollection
            Dim r As New TinSurfaceTriangleCollection
            r.AddRange(Triangles)
            Return r
        End Function
        ''' <summary>The vertices of the kept triangles, each once.</summary>
        Public ReadOnly Property Vertices As TinSurfaceVertexCollection
            Get
                Dim r As New TinSurfaceVertexCollection
                Dim seen As New HashSet(Of String)
                For Each t In Triangles
                    For Each v In {t.Vertex1, t.Vertex2, t.Vertex3}
                        If seen.Add(Key(v.Location.X, v.Location.Y)) Then r.Add(v)
                    Next
                Next
                Return r
            End Get
        End Property
        Public Overrides Function FindElevationAtXY(x As Double, y As Double) As Double
            For Each t In Triangles
                Dim e = t.ElevationAt(x, y)
                If e.HasValue Then Return e.Value
            Next
            Throw New PointNotOnEntityException("Point not on the surface")
        End Function

        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & String.Join(" ", Points.Select(AddressOf DrawingFile.Pt)) & " triangles=" & Triangles.Count
        End Function
        ''' <summary>TIN "name" x,y,z x,y,z ... [maxlength=m]</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim s As New TinSurface With {.Name = a.Fields(0)}
            Dim m = Double.Parse(a.Opt("maxlength", "0"), Globalization.CultureInfo.InvariantCulture)
            s.BuildOptions.UseMaximumTriangleLength = m > 0
            s.BuildOptions.MaximumTriangleLength = m
            s.AddVertices(a.Points(1))
            Return s
        End Function
    End Class
End Namespace
