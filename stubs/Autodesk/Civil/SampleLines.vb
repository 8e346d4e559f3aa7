' Stand-in for Civil 3D's sample lines (Autodesk.Civil.DatabaseServices.SampleLineGroup, SampleLine): section lines across an alignment.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.Civil.DatabaseServices
    Partial Public Class Alignment
        Public Function GetSampleLineGroupIds() As ObjectIdCollection
            Return New ObjectIdCollection(Civil(Database).ModelObjects(Of SampleLineGroup)().Where(Function(g) g.ParentAlignmentId = ObjectId).Select(Function(g) g.ObjectId).ToArray())
        End Function
    End Class

    <FileKind("SAMPLELINEGROUP")>
    Public Class SampleLineGroup
        Inherits Entity
        Public Property ParentAlignmentId As ObjectId
        Public Shared Function Create(groupName As String, alignmentId As ObjectId) As ObjectId
            Dim al = TryCast(alignmentId.GetObject(OpenMode.ForRead), Alignment)
            If al Is Nothing OrElse String.IsNullOrEmpty(groupName) OrElse Civil(al.Database).ModelObjects(Of SampleLineGroup)().Any(Function(g) g.Name = groupName) Then Throw New ArgumentException("Sample line group name empty or used, or not an alignment")
            Return AddToModel(al.Database, New SampleLineGroup With {.Name = groupName, .ParentAlignmentId = alignmentId})
        End Function
        Public Function GetSampleLineIds() As ObjectIdCollection
            Return New ObjectIdCollection(Civil(Database).ModelObjects(Of SampleLine)().Where(Function(s) s.GroupId = ObjectId).Select(Function(s) s.ObjectId).ToArray())
        End Function
        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & DrawingFile.Str(CType(ParentAlignmentId.GetObject(OpenMode.ForRead), Alignment).Name)
        End Function
        ''' <summary>SAMPLELINEGROUP "name" "alignment"</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Return New SampleLineGroup With {.Name = a.Fields(0), .ParentAlignmentId = Alignment.Named(db, a.Fields(1))}
        End Function
    End Class

    ''' <summary>A line across the group's alignment; its station is where it crosses it, a vertex of its own.</summary>
    <FileKind("SAMPLELINE")>
    Public Class SampleLine
        Inherits Entity
        Friend ReadOnly Path As New Polyline
        Public Property GroupId As ObjectId
        Public Property Station As Double
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Return Path.Pieces()
        End Function
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_SAMPLE_LINE"
            End Get
        End Property

        Public Shared Function Create(sampleLineName As String, sampleLineGroupId As ObjectId, points As Point2dCollection) As ObjectId
            Dim g = CType(sampleLineGroupId.GetObject(OpenMode.ForRead), SampleLineGroup)
            Return AddToModel(g.Database, Make(sampleLineName, g, points))
        End Function
        Private Shared Function Make(name As String, g As SampleLineGroup, points As IList(Of Point2d)) As SampleLine
            If String.IsNullOrEmpty(name) OrElse points.Count < 2 OrElse g.GetSampleLineIds().Any(Function(id) CType(id.GetObject(OpenMode.ForRead), SampleLine).Name = name) Then Throw New ArgumentException("Sample line name empty or used, or fewer than two points")
            Dim s As New SampleLine With {.Name = name, .GroupId = g.ObjectId}
            For Each p In points
                s.Path.AddVertexAt(s.Path.NumberOfVertices, p, 0, 0, 0)
            Next
            Dim al = CType(g.ParentAlignmentId.GetObject(OpenMode.ForRead), Alignment)
            Dim x As New Point3dCollection
            s.Path.IntersectWith(al, Intersect.OnBothOperands, x, IntPtr.Zero, IntPtr.Zero)
            If x.Count = 0 Then Throw New ArgumentException("The sample line does not cross the alignment")
            Dim i = CInt(Math.Floor(s.Path.NearestParameter(x(0))))
            If Not points.Any(Function(p) p.GetDistanceTo(New Point2d(x(0).X, x(0).Y)) < 0.000001) Then s.Path.AddVertexAt(i + 1, New Point2d(x(0).X, x(0).Y), 0, 0, 0)
            Dim offset As Double
            al.StationOffset(x(0).X, x(0).Y, s._Station, offset)
            Return s
        End Function

        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & DrawingFile.Str(CType(GroupId.GetObject(OpenMode.ForRead), SampleLineGroup).Name) & " " & Path.Describe() & " station=" & DrawingFile.Num(Station)
        End Function
        ''' <summary>SAMPLELINE "name" "group" x,y x,y ...: the station is worked out again.</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim g = Civil(db).ModelObjects(Of SampleLineGroup)().First(Function(x) x.Name = a.Fields(1))
            Return Make(a.Fields(0), g, Enumerable.Range(2, a.Fields.Count - 2).Select(Function(i) New Point2d(a.P(i).X, a.P(i).Y)).ToList())
        End Function
    End Class
End Namespace
