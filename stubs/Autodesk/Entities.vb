' Stand-in for the host's drawing entities (Autodesk.AutoCAD.DatabaseServices): curves, points,
' texts and block references, with the geometry the plug-in asks of them.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices
    ''' <summary>A straight piece or an arc piece of a curve; arcs turn counter-clockwise.</summary>
    Friend Class CurvePiece
        Public StartPoint As Point3d, EndPoint As Point3d
        Public IsArc As Boolean, Center As Point3d, Radius As Double, StartAngle As Double, Sweep As Double
        Public ReadOnly Property Length As Double
            Get
                Return If(IsArc, Radius * Math.Abs(Sweep), StartPoint.DistanceTo(EndPoint))
            End Get
        End Property
        Public Function PointAt(f As Double) As Point3d
            If Not IsArc Then Return StartPoint + StartPoint.GetVectorTo(EndPoint) * f
            Dim a = StartAngle + Sweep * f
            Return New Point3d(Center.X + Radius * Math.Cos(a), Center.Y + Radius * Math.Sin(a), StartPoint.Z + (EndPoint.Z - StartPoint.Z) * f)
        End Function
        Public Function Direction(f As Double) As Vector3d
            If Not IsArc Then Return StartPoint.GetVectorTo(EndPoint)
            Dim a = StartAngle + Sweep * f
            Dim s = Math.Sign(Sweep)
            Return New Vector3d(-Math.Sin(a) * s, Math.Cos(a) * s, 0) * Length
        End Function
        ''' <summary>The fraction along this piece nearest to p, in plan.</summary>
        Public Function Nearest(p As Point3d) As Double
            If IsArc Then
                Dim a = Math.Atan2(p.Y - Center.Y, p.X - Center.X) - StartAngle
                Dim best = 0.0, bestD = Double.MaxValue
                For Each f In {0.0, 1.0, NormalizeFraction(a), NormalizeFraction(a + 2 * Math.PI), NormalizeFraction(a - 2 * Math.PI)}
                    Dim q = PointAt(f)
                    Dim d = (q.X - p.X) ^ 2 + (q.Y - p.Y) ^ 2
                    If d < bestD Then bestD = d : best = f
                Next
                Return best
            End If
            Dim v = StartPoint.GetVectorTo(EndPoint)
            Dim l2 = v.X * v.X + v.Y * v.Y
            If l2 = 0 Then Return 0
            Return Math.Max(0, Math.Min(1, ((p.X - StartPoint.X) * v.X + (p.Y - StartPoint.Y) * v.Y) / l2))
        End Function
        Private Function NormalizeFraction(a As Double) As Double
            Return Math.Max(0, Math.Min(1, a / Sweep))
        End Function
        Public Shared Function Straight(a As Point3d, b As Point3d) As CurvePiece
            Return New CurvePiece With {.StartPoint = a, .EndPoint = b}
        End Function
        Public Shared Function Arc(center As Point3d, radius As Double, startAngle As Double, sweep As Double, z0 As Double, z1 As Double) As CurvePiece
            Dim p As New CurvePiece With {.IsArc = True, .Center = center, .Radius = radius, .StartAngle = startAngle, .Sweep = sweep}
            p.StartPoint = New Point3d(center.X + radius * Math.Cos(startAngle), center.Y + radius * Math.Sin(startAngle), z0)
            p.EndPoint = New Point3d(center.X + radius * Math.Cos(startAngle + sweep), center.Y + radius * Math.Sin(startAngle + sweep), z1)
            Return p
        End Function
        ''' <summary>The arc piece between two points with an AutoCAD bulge (tan of a quarter of the sweep).</summary>
        Public Shared Function FromBulge(a As Point3d, b As Point3d, bulge As Double) As CurvePiece
            If bulge = 0 Then Return Straight(a, b)
            Dim sweep = 4 * Math.Atan(bulge)
            Dim chord = Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2)
            Dim r = chord / (2 * Math.Sin(Math.Abs(sweep) / 2))
            Dim mx = (a.X + b.X) / 2, my = (a.Y + b.Y) / 2
            Dim h = r * Math.Cos(sweep / 2) * Math.Sign(bulge)
            Dim nx = -(b.Y - a.Y) / chord, ny = (b.X - a.X) / chord
            Dim c As New Point3d(mx + nx * h, my + ny * h, a.Z)
            Return Arc(c, r, Math.Atan2(a.Y - c.Y, a.X - c.X), sweep, a.Z, b.Z)
        End Function
    End Class

    ''' <summary>A curve made of pieces; parameter i + f is fraction f along piece i.</summary>
    Public MustInherit Class Curve
        Inherits Entity
        Friend MustOverride Function Pieces() As List(Of CurvePiece)

        Public Overridable ReadOnly Property StartPoint As Point3d
            Get
                Return Pieces().First().StartPoint
            End Get
        End Property
        Public Overridable ReadOnly Property EndPoint As Point3d
            Get
                Return Pieces().Last().EndPoint
            End Get
        End Property
        ''' <summary>
        ''' Parameters here run from 0 to the count of pieces for every curve, so a Line or an Arc
        ''' ends at parameter 1. In AutoCAD a Line's parameter is the distance from its start, and
        ''' an Arc's or Circle's is the angle in radians. Parameter values therefore differ from
        ''' AutoCAD's except on polylines, where vertex i stands at parameter i in both.
        ''' </summary>
        Public ReadOnly Property StartParam As Double
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property EndParam As Double
            Get
                Return Pieces().Count
            End Get
        End Property
        Public Overridable ReadOnly Property Closed As Boolean
            Get
                Return StartPoint.IsEqualTo(EndPoint)
            End Get
        End Property
        Public ReadOnly Property Length As Double
            Get
                Return Pieces().Sum(Function(p) p.Length)
            End Get
        End Property
        Public Function GetDistanceAtParameter(param As Double) As Double
            Dim ps = Pieces(), d = 0.0
            Dim i = CInt(Math.Min(Math.Floor(param), ps.Count - 1))
            For k = 0 To i - 1
                d += ps(k).Length
            Next
            Return d + ps(i).Length * (param - i)
        End Function
        Public Function GetParameterAtDistance(dist As Double) As Double
            Dim ps = Pieces()
            If dist < -0.000001 OrElse dist > Length + 0.000001 Then Throw New Runtime.Exception(ErrorStatus.InvalidInput, "Distance off the curve")
            For i = 0 To ps.Count - 1
                If dist <= ps(i).Length OrElse i = ps.Count - 1 Then Return i + If(ps(i).Length = 0, 0, Math.Min(1, dist / ps(i).Length))
                dist -= ps(i).Length
            Next
            Return 0
        End Function
        Public Function GetPointAtParameter(param As Double) As Point3d
            Dim ps = Pieces()
            If param < -0.000001 OrElse param > ps.Count + 0.000001 Then Throw New Runtime.Exception(ErrorStatus.InvalidInput, "Parameter off the curve")
            Dim i = CInt(Math.Max(0, Math.Min(Math.Floor(param), ps.Count - 1)))
            Return ps(i).PointAt(param - i)
        End Function
        Public Function GetPointAtDist(dist As Double) As Point3d
            Return GetPointAtParameter(GetParameterAtDistance(dist))
        End Function
        Public Function GetParameterAtPoint(p As Point3d) As Double
            Dim q = GetClosestPointTo(p, False)
            If q.DistanceTo(p) > 0.0001 Then Throw New Runtime.Exception(ErrorStatus.PointNotOnEntity, "Point not on the curve")
            Return NearestParameter(p)
        End Function
        Public Function GetDistAtPoint(p As Point3d) As Double
            Return GetDistanceAtParameter(GetParameterAtPoint(p))
        End Function
        Friend Function NearestParameter(p As Point3d) As Double
            Dim ps = Pieces(), best = 0.0, bestD = Double.MaxValue
            For i = 0 To ps.Count - 1
                Dim f = ps(i).Nearest(p)
                Dim q = ps(i).PointAt(f)
                Dim d = (q.X - p.X) ^ 2 + (q.Y - p.Y) ^ 2
                If d < bestD - 0.000000001 Then bestD = d : best = i + f
            Next
            Return best
        End Function
        ''' <summary>
        ''' The extend argument is ignored, and the nearest point is sought in plan only, with Z
        ''' left out of the distance. AutoCAD extends the curve when extend is True and measures the
        ''' distance in 3D.
        ''' </summary>
        Public Function GetClosestPointTo(p As Point3d, extend As Boolean) As Point3d
            Return GetPointAtParameter(NearestParameter(p))
        End Function
        Public Function GetFirstDerivative(param As Double) As Vector3d
            Dim ps = Pieces()
            Dim i = CInt(Math.Max(0, Math.Min(Math.Floor(param), ps.Count - 1)))
            Return ps(i).Direction(param - i)
        End Function
        Public Function GetFirstDerivative(p As Point3d) As Vector3d
            Return GetFirstDerivative(GetParameterAtPoint(p))
        End Function
        ''' <summary>Points where this curve crosses another, in plan.</summary>
        Public Sub IntersectWith(other As Entity, mode As Intersect, points As Point3dCollection, thisGraphicSystemMarker As IntPtr, otherGraphicSystemMarker As IntPtr)
            Dim c = TryCast(other, Curve)
            If c Is Nothing Then Return
            For Each a In Pieces()
                For Each b In c.Pieces()
                    For Each p In CrossPieces(a, b)
                        If Not points.Any(Function(q) q.DistanceTo(p) < 0.000001) Then points.Add(p)
                    Next
                Next
            Next
        End Sub
        Private Shared Function CrossPieces(a As CurvePiece, b As CurvePiece) As List(Of Point3d)
            ' Arcs are crossed through fine straight chords.
            Dim result As New List(Of Point3d)
            For Each sa In Chords(a)
                For Each sb In Chords(b)
                    Dim d1 = sa.Item2 - sa.Item1, d2 = sb.Item2 - sb.Item1
                    Dim den = d1.X * d2.Y - d1.Y * d2.X
                    If Math.Abs(den) < 0.000000000001 Then Continue For
                    Dim w = sb.Item1 - sa.Item1
                    Dim t = (w.X * d2.Y - w.Y * d2.X) / den, u = (w.X * d1.Y - w.Y * d1.X) / den
                    If t >= -0.000000001 AndAlso t <= 1.000000001 AndAlso u >= -0.000000001 AndAlso u <= 1.000000001 Then result.Add(sa.Item1 + d1 * t)
                Next
            Next
            Return result
        End Function
        Private Shared Function Chords(p As CurvePiece) As List(Of Tuple(Of Point3d, Point3d))
            Dim n = If(p.IsArc, 256, 1)
            Dim l As New List(Of Tuple(Of Point3d, Point3d))
            For i = 0 To n - 1
                l.Add(Tuple.Create(p.PointAt(i / n), p.PointAt((i + 1) / n)))
            Next
            Return l
        End Function
    End Class

    Public Enum Intersect
        OnBothOperands = 0
        ExtendThis = 1
        ExtendArgument = 2
        ExtendBoth = 3
    End Enum

    Public Class Line
        Inherits Curve
        Private StartPointValue As Point3d
        Private EndPointValue As Point3d
        Public Sub New()
        End Sub
        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            StartPointValue = pointer1 : EndPointValue = pointer2
        End Sub
        Public Shadows Property StartPoint As Point3d
            Get
                Return StartPointValue
            End Get
            Set(value As Point3d)
                StartPointValue = value
            End Set
        End Property
        Public Shadows Property EndPoint As Point3d
            Get
                Return EndPointValue
            End Get
            Set(value As Point3d)
                EndPointValue = value
            End Set
        End Property
        Public ReadOnly Property Angle As Double
            Get
                Return StartPointValue.GetVectorTo(EndPointValue).Convert2d().Angle
            End Get
        End Property
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Return New List(Of CurvePiece) From {CurvePiece.Straight(StartPointValue, EndPointValue)}
        End Function
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(StartPointValue) & " " & DrawingFile.Pt(EndPointValue)
        End Function
    End Class

    Public Class Arc
        Inherits Curve
        Public Property Center As Point3d
        Public Property Radius As Double
        Public Property StartAngle As Double
        Public Property EndAngle As Double
        Public Sub New()
        End Sub
        Public Sub New(center As Point3d, radius As Double, startAngle As Double, endAngle As Double)
            Me.Center = center : Me.Radius = radius : Me.StartAngle = startAngle : Me.EndAngle = endAngle
        End Sub
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Dim sweep = EndAngle - StartAngle
            While sweep <= 0
                sweep += 2 * Math.PI
            End While
            Return New List(Of CurvePiece) From {CurvePiece.Arc(Center, Radius, StartAngle, sweep, Center.Z, Center.Z)}
        End Function
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(Center) & " " & DrawingFile.Num(Radius) & " " & DrawingFile.Num(StartAngle) & " " & DrawingFile.Num(EndAngle)
        End Function
    End Class

    Public Class Circle
        Inherits Curve
        Public Property Center As Point3d
        Public Property Radius As Double
        ''' <summary>
        ''' Normal is stored, but the piece always lies in the plane parallel to XY through Center.
        ''' A tilted circle therefore measures, projects and intersects as a flat one, unlike in
        ''' AutoCAD, which lays the circle in the plane of its normal.
        ''' </summary>
        Public Property Normal As Vector3d = Vector3d.ZAxis
        Public Sub New()
        End Sub
        Public Sub New(center As Point3d, normal As Vector3d, radius As Double)
            Me.Center = center : Me.Normal = normal : Me.Radius = radius
        End Sub
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Return New List(Of CurvePiece) From {CurvePiece.Arc(Center, Radius, 0, 2 * Math.PI, Center.Z, Center.Z)}
        End Function
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(Center) & " " & DrawingFile.Num(Radius)
        End Function
    End Class

    ''' <summary>The lightweight polyline: 2D vertices with bulges at one elevation.</summary>
    <FileKind("PLINE")>
    Public Class Polyline
        Inherits Curve
        Friend ReadOnly Points As New List(Of Point2d)
        Friend ReadOnly Bulges As New List(Of Double)
        Private _closed As Boolean
        Public Property Elevation As Double
        Public Sub New()
        End Sub
        Public Sub New(vertices As Integer)
        End Sub
        ''' <summary>
        ''' startWidth and endWidth are dropped, so widths given here are not kept, unlike AutoCAD,
        ''' which stores a start and end width for each vertex.
        ''' </summary>
        Public Sub AddVertexAt(index As Integer, pt As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            Points.Insert(index, pt)
            Bulges.Insert(index, bulge)
        End Sub
        Public ReadOnly Property NumberOfVertices As Integer
            Get
                Return Points.Count
            End Get
        End Property
        Public Function GetPoint2dAt(index As Integer) As Point2d
            Return Points(index)
        End Function
        Public Function GetPoint3dAt(index As Integer) As Point3d
            Return New Point3d(Points(index).X, Points(index).Y, Elevation)
        End Function
        Public Function GetBulgeAt(index As Integer) As Double
            Return Bulges(index)
        End Function
        Public Shadows Property Closed As Boolean
            Get
                Return _closed
            End Get
            Set(value As Boolean)
                _closed = value
            End Set
        End Property
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Dim l As New List(Of CurvePiece)
            Dim n = Points.Count
            For i = 0 To If(_closed, n - 1, n - 2)
                l.Add(CurvePiece.FromBulge(GetPoint3dAt(i), GetPoint3dAt((i + 1) Mod n), Bulges(i)))
            Next
            Return l
        End Function
        Friend Overrides Function Describe() As String
            Dim s = String.Join(" ", Enumerable.Range(0, Points.Count).Select(Function(i) DrawingFile.Num(Points(i).X) & "," & DrawingFile.Num(Points(i).Y) & If(Bulges(i) <> 0, "," & DrawingFile.Num(Bulges(i)), "")))
            Return s & If(Elevation <> 0, " elevation=" & DrawingFile.Num(Elevation), "") & If(_closed, " closed=1", "")
        End Function
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "LWPOLYLINE"
            End Get
        End Property
    End Class

    Public Enum Poly3dType
        SimplePoly = 0
        QuadSplinePoly = 1
        CubicSplinePoly = 2
    End Enum

    Public Enum Poly2dType
        SimplePoly = 0
        FitCurvePoly = 1
        QuadSplinePoly = 2
        CubicSplinePoly = 3
    End Enum

    ''' <summary>Vertices in 3D; vertex i stands at parameter i.</summary>
    <FileKind("PLINE3D")>
    Public Class Polyline3d
        Inherits Curve
        Friend ReadOnly Vertices As New List(Of Point3d)
        Private _closed As Boolean
        Public Sub New()
        End Sub
        Public Sub New(type As Poly3dType, vertices As Point3dCollection, closed As Boolean)
            Me.Vertices.AddRange(vertices)
            _closed = closed
        End Sub
        Public Shadows Property Closed As Boolean
            Get
                Return _closed
            End Get
            Set(value As Boolean)
                _closed = value
            End Set
        End Property
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Dim l As New List(Of CurvePiece)
            For i = 0 To If(_closed, Vertices.Count - 1, Vertices.Count - 2)
                l.Add(CurvePiece.Straight(Vertices(i), Vertices((i + 1) Mod Vertices.Count)))
            Next
            Return l
        End Function
        Friend Overrides Function Describe() As String
            Return String.Join(" ", Vertices.Select(AddressOf DrawingFile.Pt)) & If(_closed, " closed=1", "")
        End Function
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "POLYLINE"
            End Get
        End Property
    End Class

    ''' <summary>The old-style 2D polyline: vertices at one elevation.</summary>
    <FileKind("PLINE2D")>
    Public Class Polyline2d
        Inherits Polyline3d
        Public Property Elevation As Double
        Public Sub New()
        End Sub
        ''' <summary>
        ''' type, startWidth, endWidth and bulges are ignored, so every segment is straight and no
        ''' fit or spline type applies. AutoCAD builds the vertices with those bulges and widths.
        ''' </summary>
        Public Sub New(type As Poly2dType, vertices As Point3dCollection, elevation As Double, closed As Boolean, startWidth As Double, endWidth As Double, bulges As DoubleCollection)
            MyBase.New(Poly3dType.SimplePoly, New Point3dCollection(vertices.Select(Function(p) New Point3d(p.X, p.Y, elevation)).ToArray()), closed)
            Me.Elevation = elevation
        End Sub
    End Class

    Public Class DoubleCollection
        Inherits List(Of Double)
    End Class

    <FileKind("POINT")>
    Public Class DBPoint
        Inherits Entity
        Public Property Position As Point3d
        Public Sub New()
        End Sub
        Public Sub New(position As Point3d)
            Me.Position = position
        End Sub
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(Position)
        End Function
    End Class

    <FileKind("TEXT")>
    Public Class DBText
        Inherits Entity
        Public Property Position As Point3d
        Public Property Height As Double = 2.5
        Public Property TextString As String = ""
        Public Property Rotation As Double
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(Position) & " " & DrawingFile.Num(Height) & " " & DrawingFile.Str(TextString) & If(Rotation <> 0, " rotation=" & DrawingFile.Num(Rotation), "")
        End Function
    End Class

    <FileKind("INSERT")>
    Public Class BlockReference
        Inherits Entity
        Public Property Position As Point3d
        Public Property BlockTableRecord As ObjectId
        Public Property Rotation As Double
        Public Sub New(position As Point3d, blockTableRecord As ObjectId)
            Me.Position = position : Me.BlockTableRecord = blockTableRecord
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return CType(BlockTableRecord.GetObject(OpenMode.ForRead), BlockTableRecord).Name
            End Get
        End Property
        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & DrawingFile.Pt(Position) & If(Rotation <> 0, " rotation=" & DrawingFile.Num(Rotation), "")
        End Function
    End Class
End Namespace
