' Stand-in for Civil 3D's styles (Autodesk.Civil.DatabaseServices.Styles): the one alignment style,
' profile style and label set of each kind that a drawing from the host's template holds.
Imports Autodesk.AutoCAD.DatabaseServices

Namespace Autodesk.Civil.DatabaseServices.Styles
    Public MustInherit Class StyleBase
        Inherits DBObject
        Public Property Name As String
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
            style.Name = "Standard"
            style.Register(db)
            _ids.Add(style.ObjectId)
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return _ids(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _ids.Count
            End Get
        End Property
    End Class
    Public Class AlignmentStyleCollection
        Inherits StyleCollectionBase
        Friend Sub New(db As Database)
            MyBase.New(db, GetType(AlignmentStyle))
        End Sub
    End Class
    Public Class ProfileStyleCollection
        Inherits StyleCollectionBase
        Friend Sub New(db As Database)
            MyBase.New(db, GetType(ProfileStyle))
        End Sub
    End Class
    Public Class AlignmentLabelSetStyleCollection
        Inherits StyleCollectionBase
        Friend Sub New(db As Database)
            MyBase.New(db, GetType(AlignmentLabelSetStyle))
        End Sub
    End Class
    Public Class ProfileLabelSetStyleCollection
        Inherits StyleCollectionBase
        Friend Sub New(db As Database)
            MyBase.New(db, GetType(ProfileLabelSetStyle))
        End Sub
    End Class

    Public Class StylesRoot
        Friend ReadOnly Database As Database
        Friend Sub New(db As Database)
            Database = db
        End Sub
        Public ReadOnly Property AlignmentStyles As AlignmentStyleCollection
            Get
                Return New AlignmentStyleCollection(Database)
            End Get
        End Property
        Public ReadOnly Property ProfileStyles As ProfileStyleCollection
            Get
                Return New ProfileStyleCollection(Database)
            End Get
        End Property
        Public ReadOnly Property LabelSetStyles As LabelSetStylesRoot
            Get
                Return New LabelSetStylesRoot(Database)
            End Get
        End Property
    End Class

    Public Class LabelSetStylesRoot
        Private ReadOnly _db As Database
        Friend Sub New(db As Database)
            _db = db
        End Sub
        Public ReadOnly Property AlignmentLabelSetStyles As AlignmentLabelSetStyleCollection
            Get
                Return New AlignmentLabelSetStyleCollection(_db)
            End Get
        End Property
        Public ReadOnly Property ProfileLabelSetStyles As ProfileLabelSetStyleCollection
            Get
                Return New ProfileLabelSetStyleCollection(_db)
            End Get
        End Property
    End Class
End Namespace
