' Stand-in for Civil 3D's alignment made from a polyline (Alignment.Create with PolylineOptions) and
' the marker rotation of COGO points.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.ApplicationServices

Namespace Autodesk.Civil.DatabaseServices
    Public Structure PolylineOptions
        Public Property PlineId As ObjectId
    End Structure

    Partial Public Class Alignment
        ''' <summary>An alignment along a lightweight polyline's vertices and bulges, from station 0.</summary>
        Public Shared Function Create(document As CivilDocument, plineOptions As PolylineOptions, alignmentName As String, siteId As ObjectId, layerId As ObjectId, styleId As ObjectId, labelSetId As ObjectId) As ObjectId
            Dim pl = CType(plineOptions.PlineId.GetObject(OpenMode.ForRead), Polyline)
            Dim id = Create(document, alignmentName, siteId, layerId, styleId, labelSetId)
            Dim a = CType(id.GetObject(OpenMode.ForWrite), Alignment)
            For i = 0 To pl.NumberOfVertices - 1
                a.Path.AddVertexAt(i, pl.GetPoint2dAt(i), pl.GetBulgeAt(i), 0, 0)
            Next
            a.Path.Closed = pl.Closed
            Return id
        End Function
    End Class

    Partial Public Class CogoPoint
        Private _markerRotation As Double
        ''' <summary>The marker's rotation in radians, brought into [0, 2 pi).</summary>
        Public Property MarkerRotation As Double
            Get
                Return _markerRotation
            End Get
            Set(value As Double)
                _markerRotation = value - 2 * Math.PI * Math.Floor(value / (2 * Math.PI))
            End Set
        End Property
        Friend Overrides Sub Loaded(a As DrawingArgs)
            MarkerRotation = Double.Parse(a.Opt("rotation", "0"), Globalization.CultureInfo.InvariantCulture)
        End Sub
    End Class
End Namespace
