' Stand-in for Civil 3D's corridors (Autodesk.Civil.DatabaseServices.Corridor): corridors whose baselines follow alignments.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.DatabaseServices

Namespace Autodesk.Civil.ApplicationServices
    Partial Public Class CivilDocument
        Public ReadOnly Property CorridorCollection As CorridorCollection
            Get
                Return New CorridorCollection(Ids(Of Corridor)().ToArray())
            End Get
        End Property
    End Class
End Namespace

Namespace Autodesk.Civil.DatabaseServices
    ''' <summary>
    ''' Unlike Civil 3D's CorridorCollection, which also has Add methods that create corridors, this
    ''' stub only holds the ids of the drawing's corridors.
    ''' </summary>
    Public NotInheritable Class CorridorCollection
        Inherits ObjectIdCollection
        Friend Sub New(ids As ObjectId())
            MyBase.New(ids)
        End Sub
    End Class

    Public NotInheritable Class Baseline
        Public Property Name As String = ""
        Public Property AlignmentId As ObjectId
    End Class

    Public NotInheritable Class BaselineCollection
        Inherits List(Of Baseline)
    End Class

    <FileKind("CORRIDOR")>
    Public Class Corridor
        Inherits Entity
        Public ReadOnly Property Baselines As New BaselineCollection
        Public Overrides ReadOnly Property DxfName As String
            Get
                Return "AECC_CORRIDOR"
            End Get
        End Property
        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & String.Concat(Baselines.Select(Function(b) " " & DrawingFile.Str(CType(b.AlignmentId.GetObject(OpenMode.ForRead), Alignment).Name)))
        End Function
        ''' <summary>CORRIDOR "name" "alignment" ["alignment" ...]: one baseline per alignment.</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim c As New Corridor With {.Name = a.Fields(0)}
            For Each f In a.Fields.Skip(1)
                c.Baselines.Add(New Baseline With {.Name = "Baseline (" & (c.Baselines.Count + 1) & ")", .AlignmentId = Alignment.Named(db, f)})
            Next
            Return c
        End Function
    End Class
End Namespace
