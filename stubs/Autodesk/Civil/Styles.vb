' Stand-in for Civil 3D's styles (Autodesk.Civil.DatabaseServices.Styles): the one alignment style,
' profile style and label set of each kind that a drawing from the host's template holds.
Imports Autodesk.AutoCAD.DatabaseServices

Namespace Autodesk.Civil.DatabaseServices.Styles
    Public MustInherit Class StyleBase
        Inherits DBObject
        ''' <summary>Refuses, as the host does, an id that is null or not a style of kind T.</summary>
        Friend Shared Sub Check(Of T As StyleBase)(id As ObjectId)
            If id.IsNull OrElse Not TypeOf id.GetObject(OpenMode.ForRead) Is T Then Throw New ArgumentException("Not a valid " & GetType(T).Name & " id")
        End Sub
    End Class
    Public Class AlignmentStyle
        Inherits StyleBase
    End Class
    Public Class ProfileStyle
        Inherits StyleBase
    End Class
    Public Class AlignmentLabelSetStyle
        Inherits StyleBase
    End Class
    Public Class ProfileLabelSetStyle
        Inherits StyleBase
    End Class

    ''' <summary>The styles of one kind in a drawing, made the first time the drawing's styles are asked for.</summary>
    Public Class StyleCollectionBase
        Private ReadOnly _ids As List(Of ObjectId)
        Friend Sub New(db As Database, kind As Type)
            _ids = db.AllObjects.Where(Function(o) o.GetType() Is kind).Select(Function(o) o.ObjectId).ToList()
            If _ids.Count > 0 Then Return
            Dim style = CType(Activator.CreateInstance(kind), StyleBase)
            style.Register(db)
            _ids.Add(style.ObjectId)
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return _ids(index)
            End Get
        End Property
    End Class

    Public Class StylesRoot
        Private ReadOnly _db As Database
        Friend Sub New(db As Database)
            _db = db
        End Sub
        Public ReadOnly Property AlignmentStyles As StyleCollectionBase
            Get
                Return New StyleCollectionBase(_db, GetType(AlignmentStyle))
            End Get
        End Property
        Public ReadOnly Property ProfileStyles As StyleCollectionBase
            Get
                Return New StyleCollectionBase(_db, GetType(ProfileStyle))
            End Get
        End Property
        Public ReadOnly Property LabelSetStyles As LabelSetStylesRoot
            Get
                Return New LabelSetStylesRoot(_db)
            End Get
        End Property
    End Class

    Public Class LabelSetStylesRoot
        Private ReadOnly _db As Database
        Friend Sub New(db As Database)
            _db = db
        End Sub
        Public ReadOnly Property AlignmentLabelSetStyles As StyleCollectionBase
            Get
                Return New StyleCollectionBase(_db, GetType(AlignmentLabelSetStyle))
            End Get
        End Property
        Public ReadOnly Property ProfileLabelSetStyles As StyleCollectionBase
            Get
                Return New StyleCollectionBase(_db, GetType(ProfileLabelSetStyle))
            End Get
        End Property
    End Class
End Namespace
