' Stand-in for how Civil 3D keeps standard breaklines in a TIN surface: each breakline segment becomes a
' triangle edge without added points (constrained Delaunay, by edge swaps).
Imports NetTopologySuite.Algorithm
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Triangulate.QuadEdge

Namespace Autodesk.Civil.DatabaseServices
    Partial Public Class TinSurface
        ''' <summary>Swaps the edges crossing each breakline segment until the segment is an edge, then swaps
        ''' the new edges no breakline holds back to Delaunay; gives the triangles.</summary>
        Private Function Constrained(subdiv As QuadEdgeSubdivision, gf As GeometryFactory) As Geometry
            Dim held As New HashSet(Of String)
            For Each l In Breaklines
                For i = 0 To l.Count - 2
                    Dim a As New Coordinate(l(i).X, l(i).Y), b As New Coordinate(l(i + 1).X, l(i + 1).Y)
                    held.Add(EdgeKey(a, b))
                    Dim crossing As New Queue(Of QuadEdge)(subdiv.GetPrimaryEdges(False).Where(Function(e) Crosses(e.Orig.Coordinate, e.Dest.Coordinate, a, b)))
                    Dim made As New List(Of QuadEdge)
                    While crossing.Count > 0
                        Dim e = crossing.Dequeue()
                        If Crosses(e.LNext.Dest.Coordinate, e.Sym.LNext.Dest.Coordinate, e.Orig.Coordinate, e.Dest.Coordinate) Then
                            QuadEdge.Swap(e)
                            If Crosses(e.Orig.Coordinate, e.Dest.Coordinate, a, b) Then crossing.Enqueue(e) Else made.Add(e)
                        Else
                            crossing.Enqueue(e)
                        End If
                    End While
                    Dim swapped = True
                    While swapped
                        swapped = False
                        For Each e In made.Where(Function(x) Not held.Contains(EdgeKey(x.Orig.Coordinate, x.Dest.Coordinate)))
                            If e.Sym.LNext.Dest.IsInCircle(e.Orig, e.Dest, e.LNext.Dest) Then QuadEdge.Swap(e) : swapped = True
                        Next
                    End While
                Next
            Next
            Return subdiv.GetTriangles(gf)
        End Function
        Private Shared Function Crosses(p1 As Coordinate, p2 As Coordinate, q1 As Coordinate, q2 As Coordinate) As Boolean
            Return CInt(Orientation.Index(p1, p2, q1)) * CInt(Orientation.Index(p1, p2, q2)) < 0 AndAlso CInt(Orientation.Index(q1, q2, p1)) * CInt(Orientation.Index(q1, q2, p2)) < 0
        End Function
        Private Shared Function EdgeKey(a As Coordinate, b As Coordinate) As String
            Dim ka = Key(a.X, a.Y), kb = Key(b.X, b.Y)
            Return If(String.CompareOrdinal(ka, kb) < 0, ka & ">" & kb, kb & ">" & ka)
        End Function
    End Class
End Namespace
