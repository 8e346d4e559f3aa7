' Stand-in for Civil 3D's alignments (Autodesk.Civil.DatabaseServices.Alignment): a path of straight
' and arc pieces with stations from StartingStation and offsets positive to the right.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil.ApplicationServices

Namespace Autodesk.Civil.DatabaseServices
    Public Class Feature
        Inherits Entity
    End Class

    <FileKind("ALIGNMENT")>
    Partial Public Class Alignment
        Inherits Feature
        ''' <summary>The path, as a lightweight polyline's vertices and bulges.</summary>
        Friend ReadOnly Path As New Polyline
        Public Property StartingStation As Double
        Public ReadOnly Property EndingStation As Double
            Get
                Return StartingStation + Length
            End Get
        End Property
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Return Path.Pieces()
        End Function
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_ALIGNMENT"
            End Get
        End Property

        ''' <summary>Refuses, as the host does, a blank or used name and a style or label set id that is not one.</summary>
        Public Shared Function Create(civilDoc As CivilDocument, name As String, siteId As ObjectId, layerId As ObjectId, styleId As ObjectId, labelSetId As ObjectId) As ObjectId
            If String.IsNullOrWhiteSpace(name) OrElse civilDoc.ModelObjects(Of Alignment)().Any(Function(x) x.Name = name) Then Throw New ArgumentException("Alignment name blank or used: " & name)
            Styles.StyleBase.Check(Of Styles.AlignmentStyle)(styleId)
            Styles.StyleBase.Check(Of Styles.AlignmentLabelSetStyle)(labelSetId)
            Dim a As New Alignment With {.Name = name}
            Dim id = AddToModel(civilDoc.Database, a)
            If Not layerId.IsNull Then a.LayerId = layerId
            Return id
        End Function

        ''' <summary>Station and offset of a point; a point beyond either end is not on the alignment.</summary>
        Public Sub StationOffset(easting As Double, northing As Double, ByRef station As Double, ByRef offset As Double)
            Dim p As New Point3d(easting, northing, 0)
            Dim param = NearestParameter(p)
            Dim q = GetPointAtParameter(param)
            Dim dir = GetFirstDerivative(param).GetNormal()
            Dim vx = p.X - q.X, vy = p.Y - q.Y
            Dim along = vx * dir.X + vy * dir.Y
            If Math.Abs(along) > 0.0001 * Math.Max(1, Math.Sqrt(vx * vx + vy * vy)) Then Throw New PointNotOnEntityException("Point not on the alignment")
            station = StartingStation + GetDistanceAtParameter(param)
            offset = dir.Y * vx - dir.X * vy
        End Sub

        Public Sub PointLocation(station As Double, offset As Double, ByRef easting As Double, ByRef northing As Double)
            If station < StartingStation - 0.000001 OrElse station > EndingStation + 0.000001 Then Throw New PointNotOnEntityException("Station off the alignment")
            Dim param = GetParameterAtDistance(Math.Max(0, Math.Min(Length, station - StartingStation)))
            Dim q = GetPointAtParameter(param)
            Dim dir = GetFirstDerivative(param).GetNormal()
            easting = q.X + dir.Y * offset
            northing = q.Y - dir.X * offset
        End Sub

        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & Path.Describe() & If(StartingStation <> 0, " start=" & DrawingFile.Num(StartingStation), "")
        End Function
        ''' <summary>ALIGNMENT "name" x,y[,bulge] x,y ... [start=station]</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim al As New Alignment With {.Name = a.Fields(0), .StartingStation = Double.Parse(a.Opt("start", "0"), Globalization.CultureInfo.InvariantCulture)}
            a.AddVertices(al.Path, 1)
            Return al
        End Function
    End Class
End Namespace
