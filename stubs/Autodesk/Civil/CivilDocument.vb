' Stand-in for Civil 3D's Autodesk.Civil.ApplicationServices and the shared parts of
' Autodesk.Civil.DatabaseServices: the Civil 3D document of a drawing and the base of its objects.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.DatabaseServices
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace Autodesk.Civil
    Public Class PointNotOnEntityException
        Inherits ArgumentException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

Namespace Autodesk.Civil.ApplicationServices
    Public NotInheritable Class CivilApplication
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property ActiveDocument As CivilDocument
            Get
                Return CivilDocument.GetCivilDocument(AcApp.DocumentManager.MdiActiveDocument.Database)
            End Get
        End Property
    End Class

    ''' <summary>The Civil 3D view of one drawing: its points, point groups, alignments and surfaces.</summary>
    Public Class CivilDocument
        Friend ReadOnly Database As Database
        Private Sub New(db As Database)
            Database = db
        End Sub
        Public Shared Function GetCivilDocument(db As Database) As CivilDocument
            Return New CivilDocument(db)
        End Function
        Friend Function ModelObjects(Of T As Autodesk.AutoCAD.DatabaseServices.Entity)() As IEnumerable(Of T)
            Return Database.Space(BlockTableRecord.ModelSpace).Entities.OfType(Of T)().Where(Function(e) Not e.IsErased)
        End Function
        Friend Function Ids(Of T As Autodesk.AutoCAD.DatabaseServices.Entity)() As ObjectIdCollection
            Return New ObjectIdCollection(ModelObjects(Of T)().Select(Function(e) e.ObjectId).ToArray())
        End Function
        Public Function GetAlignmentIds() As ObjectIdCollection
            Return Ids(Of Alignment)()
        End Function
        ''' <summary>
        ''' Gives every non-erased alignment in model space, the same list as GetAlignmentIds,
        ''' because this stub has no sites; in Civil 3D, GetSitelessAlignmentIds gives only the
        ''' alignments that belong to no site.
        ''' </summary>
        Public Function GetSitelessAlignmentIds() As ObjectIdCollection
            Return Ids(Of Alignment)()
        End Function
        Public Function GetSurfaceIds() As ObjectIdCollection
            Return Ids(Of Surface)()
        End Function
        Public ReadOnly Property CogoPoints As CogoPointCollection
            Get
                Return New CogoPointCollection(Me)
            End Get
        End Property
        Public ReadOnly Property PointGroups As PointGroupCollection
            Get
                Return New PointGroupCollection(Me)
            End Get
        End Property
        Public ReadOnly Property Styles As DatabaseServices.Styles.StylesRoot
            Get
                Return New DatabaseServices.Styles.StylesRoot(Database)
            End Get
        End Property
    End Class
End Namespace

Namespace Autodesk.Civil.DatabaseServices
    ''' <summary>The base of Civil 3D's drawing objects; alignments give it their path.</summary>
    Public MustInherit Class Entity
        Inherits Curve
        Public Property Name As String = ""
        Public Property StyleId As ObjectId
        Friend Overrides Function Pieces() As List(Of CurvePiece)
            Return New List(Of CurvePiece)
        End Function
        Friend Shared Function Civil(db As Database) As ApplicationServices.CivilDocument
            Return ApplicationServices.CivilDocument.GetCivilDocument(db)
        End Function
        ''' <summary>Puts a new object into model space and gives back its id.</summary>
        Friend Shared Function AddToModel(db As Database, e As Autodesk.AutoCAD.DatabaseServices.Entity) As ObjectId
            Return db.Space(BlockTableRecord.ModelSpace).AppendEntity(e)
        End Function
    End Class
End Namespace
