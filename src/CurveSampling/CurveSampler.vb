' Turns a curve entity into a list of points spread along it. GetSamplePoints opens the entity by
' id, which needs an open transaction, and chooses a sampler by type; for arcs and circles it
' tightens the spacing factor so neighbouring points also stay within the angle limit. Polylines
' are sampled one segment at a time so every vertex is kept, while other curves are sampled over
' their whole length. Every path ends in SampleStretch, and points are merged through AddPoint,
' which skips a point equal to the previous one.
Option Compare Text
Option Strict On
#If Not UNMANAGED Then '3d-arx
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
#Else 'unmanaged 'brx
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
#End If
Namespace CurveSampling
Module CurveSampler

    Private Sub AppendPoints(ByRef pts As Point3dCollection, ByRef morePts As Point3dCollection)
        For Each pt As Point3d In morePts
            AddPoint(pts, pt)
        Next
    End Sub

    Public Sub AddPoint(ByRef pts As Point3dCollection, ByRef pt As Point3d)
        ' Only a point equal to the last one within the default tolerance is dropped, so a repeat
        ' further back is kept.
        If pts.Count = 0 OrElse Not pts(pts.Count - 1).IsEqualTo(pt) Then pts.Add(pt)
    End Sub

    ''' <summary>
    ''' factor defaults to 0.01 and angle to 5.0 when omitted; the typed samplers repeat the 0.01
    ''' default.
    ''' Points lie at most factor times the length apart, and on arcs and circles at most angle degrees apart.
    ''' </summary>
    Public Function GetSamplePoints(ByRef entityId As ObjectId, Optional ByVal factor As Double = 0.01, Optional ByVal angle As Double = 5.0) As Point3dCollection
        Dim ent As DBObject = entityId.GetObject(OpenMode.ForRead)
        If TypeOf ent Is Line Then Return SampleLine(DirectCast(ent, Line), factor)
        If TypeOf ent Is Polyline2d Then Return SamplePolyline2d(DirectCast(ent, Polyline2d), factor)
        If TypeOf ent Is Polyline3d Then Return SamplePolyline3d(DirectCast(ent, Polyline3d), factor)
        If TypeOf ent Is Polyline Then Return SamplePolyline(DirectCast(ent, Polyline), factor)
        If TypeOf ent Is Arc Then
            Dim sweep As Double = DirectCast(ent, Arc).EndAngle - DirectCast(ent, Arc).StartAngle
            ' An end angle at or below the start angle means the arc wraps past zero, so a full
            ' turn is added; equal angles count as a full circle.
            If sweep <= 0 Then sweep += 2 * Math.PI
            ' The angle limit becomes a share of the sweep. With a 90° sweep and angle 5, the
            ' share is 5/90 ≈ 0.056, so the default factor 0.01 still wins and gives 100 steps of
            ' 0.9°.
            Return SampleArc(DirectCast(ent, Arc), Math.Min(factor, angle / (sweep * 180 / Math.PI)))
        End If
        ' 5/360 ≈ 0.0139 loses to the default 0.01, and a factor of 0.1 becomes 0.0139, which
        ' gives 72 steps of 5°.
        If TypeOf ent Is Circle Then Return SampleCircle(DirectCast(ent, Circle), Math.Min(factor, angle / 360))
        ' Any other entity is cast to Curve, and a non-curve throws here.
        Return SampleCurve(DirectCast(ent, Curve), factor)
    End Function

    Public Function SampleLine(ByRef ent As Line, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleCurve(DirectCast(ent, Curve), factor)
    End Function

    Public Function SamplePolyline3d(ByRef entity As Polyline3d, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleVertices(entity, factor)
    End Function

    Public Function SamplePolyline(ByRef entity As Polyline, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleVertices(entity, factor)
    End Function

    Public Function SamplePolyline2d(ByRef entity As Polyline2d, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleVertices(entity, factor)
    End Function

    Public Function SampleArc(ByRef arc As Arc, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleCurve(DirectCast(arc, Curve), factor)
    End Function

    Public Function SampleCircle(ByRef ent As Circle, Optional ByVal factor As Double = 0.01) As Point3dCollection
        Return SampleCurve(DirectCast(ent, Curve), factor)
    End Function

    Public Function SampleCurve(ByRef obj As Curve, ByVal factor As Double) As Point3dCollection
        Return SampleStretch(obj, 0, obj.GetDistanceAtParameter(obj.EndParam), factor)
    End Function

    ''' <summary>
    ''' Points evenly spaced from distance d0 to d1 along the curve, both kept, no further apart than
    ''' factor times the curve's length.
    ''' </summary>
    Private Function SampleStretch(ByVal c As Curve, ByVal d0 As Double, ByVal d1 As Double, ByVal factor As Double) As Point3dCollection
        Dim pts As New Point3dCollection
        ' Step count example: a stretch of 10 on a curve of length 100 with factor 0.01 gives 10,
        ' so there are 10 steps and 11 points. The small subtraction keeps rounding noise from
        ' adding a step, and Max keeps at least one step for a zero-length stretch.
        Dim n As Integer = Math.Max(1, CInt(Math.Ceiling((d1 - d0) / (factor * c.GetDistanceAtParameter(c.EndParam)) - 0.000001)))
        For k As Integer = 0 To n
            AddPoint(pts, c.GetPointAtDist(d0 + (d1 - d0) * k / n))
        Next
        Return pts
    End Function

    ''' <summary>
    ''' Each vertex (a whole parameter) is kept and each segment between two is sampled on its own.
    ''' </summary>
    Private Function SampleVertices(ByVal c As Curve, ByVal factor As Double) As Point3dCollection
        Dim pts As New Point3dCollection
        ' Vertices sit at whole parameters, so each i to i+1 is one segment.
        For i As Integer = CInt(c.StartParam) To CInt(c.EndParam) - 1
            ' Neighbouring segments share their end vertex, and AppendPoints keeps it once.
            AppendPoints(pts, SampleStretch(c, c.GetDistanceAtParameter(i), c.GetDistanceAtParameter(i + 1), factor))
        Next
        Return pts
    End Function
End Module
End Namespace
