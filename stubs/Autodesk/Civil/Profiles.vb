' Stand-in for Civil 3D's profiles (Autodesk.Civil.DatabaseServices.Profile): layout profiles of an alignment, made of PVIs.
Imports Autodesk.AutoCAD.DatabaseServices

Namespace Autodesk.Civil.DatabaseServices
    Partial Public Class Alignment
        Public Function GetProfileIds() As ObjectIdCollection
            Return New ObjectIdCollection(Civil(Database).ModelObjects(Of Profile)().Where(Function(p) p.AlignmentId = ObjectId).Select(Function(p) p.ObjectId).ToArray())
        End Function
        ''' <summary>The alignment of the drawing with this name; a missing one throws.</summary>
        Friend Shared Function Named(db As Database, name As String) As ObjectId
            Dim a = Civil(db).ModelObjects(Of Alignment)().FirstOrDefault(Function(x) x.Name = name)
            If a Is Nothing Then Throw New ArgumentException("No alignment " & name)
            Return a.ObjectId
        End Function
    End Class

    ''' <summary>
    ''' This stub's PVI holds only station and elevation; Civil 3D's ProfilePVI also gives its type
    ''' and its grades in and out.
    ''' </summary>
    Public NotInheritable Class ProfilePVI
        Public Property Station As Double
        Public Property Elevation As Double
    End Class

    ''' <summary>The PVIs of a profile, kept in station order.</summary>
    Public NotInheritable Class ProfilePVICollection
        Inherits List(Of ProfilePVI)
        Friend Owner As Profile
        Public Function AddPVI(station As Double, elevation As Double) As ProfilePVI
            Dim al = CType(Owner.AlignmentId.GetObject(OpenMode.ForRead), Alignment)
            If station < al.StartingStation - 0.000001 OrElse station > al.EndingStation + 0.000001 Then Throw New ArgumentException("Station off the alignment")
            Dim p As New ProfilePVI With {.Station = station, .Elevation = elevation}
            ' A new PVI goes in after every PVI of lower station, so the list stays in station
            ' order. A PVI at a station already present is put before the existing one, not merged
            ' with it.
            Insert(FindAll(Function(x) x.Station < station).Count, p)
            Return p
        End Function
    End Class

    <FileKind("PROFILE")>
    Public Class Profile
        Inherits Entity
        Public Property AlignmentId As ObjectId
        Public ReadOnly Property PVIs As New ProfilePVICollection With {.Owner = Me}
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_PROFILE"
            End Get
        End Property

        Public Shared Function CreateByLayout(profileName As String, alignmentId As ObjectId, layerId As ObjectId, styleId As ObjectId, labelSetId As ObjectId) As ObjectId
            Dim al = CType(alignmentId.GetObject(OpenMode.ForRead), Alignment)
            If String.IsNullOrWhiteSpace(profileName) OrElse al.GetProfileIds().Any(Function(i) CType(i.GetObject(OpenMode.ForRead), Profile).Name = profileName) Then Throw New ArgumentException("Profile name blank or used: " & profileName)
            Styles.StyleBase.Check(Of Styles.ProfileStyle)(styleId)
            Styles.StyleBase.Check(Of Styles.ProfileLabelSetStyle)(labelSetId)
            Dim p As New Profile With {.Name = profileName, .AlignmentId = alignmentId}
            Dim id = AddToModel(al.Database, p)
            If Not layerId.IsNull Then p.LayerId = layerId
            Return id
        End Function

        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " " & DrawingFile.Str(CType(AlignmentId.GetObject(OpenMode.ForRead), Alignment).Name) & String.Concat(PVIs.Select(Function(v) " " & DrawingFile.Num(v.Station) & "," & DrawingFile.Num(v.Elevation)))
        End Function
        ''' <summary>PROFILE "name" "alignment" station,elevation ...</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim p As New Profile With {.Name = a.Fields(0), .AlignmentId = Alignment.Named(db, a.Fields(1))}
            For Each f In a.Fields.Skip(2)
                Dim v = f.Split(","c).Select(Function(x) Double.Parse(x, Globalization.CultureInfo.InvariantCulture)).ToArray()
                p.PVIs.AddPVI(v(0), v(1))
            Next
            Return p
        End Function
    End Class
End Namespace
