' Stand-in for Civil 3D's points (Autodesk.Civil.DatabaseServices): COGO points, their collection,
' point groups and their collection.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil.ApplicationServices

Namespace Autodesk.Civil.DatabaseServices
    <FileKind("COGOPOINT")>
    Public NotInheritable Class CogoPoint
        Inherits Autodesk.AutoCAD.DatabaseServices.Entity
        Public Property PointNumber As UInteger
        Public Property PointName As String = ""
        Public Property Easting As Double
        Public Property Northing As Double
        Public Property Elevation As Double
        Public Property RawDescription As String = ""
        Public ReadOnly Property FullDescription As String
            Get
                ' Always equals RawDescription here, because this stub applies no description
                ' keys; in Civil 3D, the full description is the raw description after the
                ' matching description key's format has been applied.
                Return RawDescription
            End Get
        End Property
        Public ReadOnly Property Location As Point3d
            Get
                Return New Point3d(Easting, Northing, Elevation)
            End Get
        End Property
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_COGO_POINT"
            End Get
        End Property
        Friend Overrides Function Describe() As String
            Return PointNumber & " " & DrawingFile.Str(PointName) & " " & DrawingFile.Pt(Location) & " " & DrawingFile.Str(RawDescription) & If(MarkerRotation <> 0, " rotation=" & DrawingFile.Num(MarkerRotation), "")
        End Function
        ''' <summary>COGOPOINT number "name" x,y,z ["description"]</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim p = a.P(2)
            Return New CogoPoint With {.PointNumber = CUInt(a.Fields(0)), .PointName = a.Fields(1), .Easting = p.X, .Northing = p.Y, .Elevation = p.Z,
                                       .RawDescription = If(a.Fields.Count > 3, a.Fields(3), "")}
        End Function
    End Class

    Public NotInheritable Class CogoPointCollection
        Implements IEnumerable(Of ObjectId)
        Private ReadOnly _doc As CivilDocument
        Friend Sub New(doc As CivilDocument)
            _doc = doc
        End Sub
        Private ReadOnly Property Points As IEnumerable(Of CogoPoint)
            Get
                Return _doc.ModelObjects(Of CogoPoint)()
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Points.Count()
            End Get
        End Property
        Public Function Add(location As Point3d, useNextPointNumSetting As Boolean) As ObjectId
            Return Add(location, "", useNextPointNumSetting)
        End Function
        ''' <summary>Takes the next free point number.</summary>
        Public Function Add(location As Point3d, description As String, useNextPointNumSetting As Boolean) As ObjectId
            ' The useNextPointNumSetting argument is ignored, and the point is numbered one above
            ' the highest number in model space. Points 1, 2 and 5 give 6, and a drawing with no
            ' points gives 1. Civil 3D reads the flag to decide whether the drawing's next point
            ' number setting is used.
            Dim n = If(Points.Any(), Points.Max(Function(p) p.PointNumber), 0UI) + 1UI
            Return Entity.AddToModel(_doc.Database, New CogoPoint With {.PointNumber = n, .Easting = location.X, .Northing = location.Y, .Elevation = location.Z, .RawDescription = description})
        End Function
        Public Function Contains(pointNumber As UInteger) As Boolean
            Return Points.Any(Function(p) p.PointNumber = pointNumber)
        End Function
        Public Function GetPointByPointNumber(pointNumber As UInteger) As ObjectId
            Dim p = Points.FirstOrDefault(Function(x) x.PointNumber = pointNumber)
            If p Is Nothing Then Throw New ArgumentException("No point " & pointNumber)
            Return p.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Points.Select(Function(p) p.ObjectId).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A named set of point numbers; "_All Points" holds every point of the drawing.</summary>
    <FileKind("POINTGROUP")>
    Public NotInheritable Class PointGroup
        Inherits DBObject
        Public Const AllPointsName As String = "_All Points"
        Public Property Name As String = ""
        Friend ReadOnly Numbers As New List(Of UInteger)
        Public Function GetPointNumbers() As UInteger()
            If Name = AllPointsName Then Return Entity.Civil(Database).ModelObjects(Of CogoPoint)().Select(Function(p) p.PointNumber).ToArray()
            Return Numbers.Where(Function(n) Entity.Civil(Database).CogoPoints.Contains(n)).ToArray()
        End Function
        Public ReadOnly Property PointsCount As Integer
            Get
                Return GetPointNumbers().Length
            End Get
        End Property
        Public Function ContainsPoint(pointNumber As UInteger) As Boolean
            Return GetPointNumbers().Contains(pointNumber)
        End Function
        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & String.Join(" ", GetPointNumbers())
        End Function
        ''' <summary>POINTGROUP "name" number number ...</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim g As New PointGroup With {.Name = a.Fields(0)}
            g.Numbers.AddRange(a.Fields.Skip(1).Select(Function(f) CUInt(f)))
            Return g
        End Function
    End Class

    Public NotInheritable Class PointGroupCollection
        Implements IEnumerable(Of ObjectId)
        Private ReadOnly _doc As CivilDocument
        Friend Sub New(doc As CivilDocument)
            _doc = doc
            If Not Groups.Any(Function(g) g.Name = PointGroup.AllPointsName) Then Add(PointGroup.AllPointsName)
        End Sub
        Private ReadOnly Property Groups As IEnumerable(Of PointGroup)
            Get
                Return _doc.Database.NamedObjects.OfType(Of PointGroup)().Where(Function(g) Not g.IsErased)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Groups.Count()
            End Get
        End Property
        Public Function Add(name As String) As ObjectId
            If Contains(name) Then Throw New ArgumentException("Point group exists: " & name)
            Dim g As New PointGroup With {.Name = name}
            g.Register(_doc.Database)
            _doc.Database.NamedObjects.Add(g)
            Return g.ObjectId
        End Function
        Public Function Contains(name As String) As Boolean
            Return Groups.Any(Function(g) String.Equals(g.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public ReadOnly Property Item(name As String) As ObjectId
            Get
                Dim g = Groups.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If g Is Nothing Then Throw New ArgumentException("No point group " & name)
                Return g.ObjectId
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return Groups(index).ObjectId
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Groups.Select(Function(g) g.ObjectId).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
