' Stand-in for the host's Autodesk.AutoCAD.DatabaseServices namespace: an in-memory drawing with
' object ids, handles, symbol tables and transactions.
Imports Autodesk.AutoCAD.Runtime

Namespace Autodesk.AutoCAD.DatabaseServices
    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Structure Handle
        Public ReadOnly Value As Long
        Public Sub New(value As Long)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
    End Structure

    ''' <summary>Points at one object of the drawing; Null points at none.</summary>
    Public Structure ObjectId
        Friend ReadOnly Target As DBObject
        Friend Sub New(target As DBObject)
            Me.Target = target
        End Sub
        Public Shared ReadOnly Property Null As ObjectId
            Get
                Return New ObjectId()
            End Get
        End Property
        Public ReadOnly Property IsNull As Boolean
            Get
                Return Target Is Nothing
            End Get
        End Property
        Public ReadOnly Property IsValid As Boolean
            Get
                Return Target IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property IsErased As Boolean
            Get
                Return Target IsNot Nothing AndAlso Target.IsErased
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return If(Target Is Nothing, New Handle(0), Target.Handle)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Target?.Database
            End Get
        End Property
        ''' <summary>
        ''' Mode and erasure are ignored and no transaction is needed; AutoCAD's ObjectId.GetObject
        ''' opens through the top transaction, throwing when none is active or when the object is
        ''' erased.
        ''' </summary>
        Public Function GetObject(mode As OpenMode) As DBObject
            If Target Is Nothing Then Throw New Runtime.Exception(ErrorStatus.NotApplicable, "Null object id")
            Return Target
        End Function
        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Target Is b.Target
        End Operator
        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return a.Target IsNot b.Target
        End Operator
        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is ObjectId AndAlso CType(obj, ObjectId).Target Is Target
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return If(Target Is Nothing, 0, Target.GetHashCode())
        End Function
        Public Overrides Function ToString() As String
            Return "(" & Handle.ToString() & ")"
        End Function
    End Structure

    Public Class ObjectIdCollection
        Inherits List(Of ObjectId)
        Public Sub New()
        End Sub
        Public Sub New(ids As ObjectId())
            MyBase.New(ids)
        End Sub
    End Class

    Public MustInherit Class DBObject
        Implements IDisposable
        Private _database As Database
        Private _handle As Handle
        Public ReadOnly Property IsErased As Boolean
        Public Property OwnerId As ObjectId

        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return If(_database Is Nothing, ObjectId.Null, New ObjectId(Me))
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return _handle
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return _database
            End Get
        End Property
        Public ReadOnly Property IsNewObject As Boolean
            Get
                Return _database Is Nothing
            End Get
        End Property
        Friend Sub Register(db As Database)
            If _database IsNot Nothing Then Return
            _database = db
            _handle = db.NextHandle()
            db.AllObjects.Add(Me)
        End Sub
        ''' <summary>
        ''' Empty, as is DowngradeOpen: this stub tracks no open mode, so writes to an object opened
        ''' ForRead go through, where AutoCAD throws eNotOpenForWrite.
        ''' </summary>
        Public Sub UpgradeOpen()
        End Sub
        Public Sub DowngradeOpen()
        End Sub
        Public Overridable Sub [Erase]()
            _IsErased = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
        ''' <summary>The name of this kind of object in the drawing file and the listing.</summary>
        Public ReadOnly Property FileKind As String
            Get
                Return DrawingFile.KindOf([GetType]())
            End Get
        End Property
        ''' <summary>The fields of this object as the drawing file writes them.</summary>
        Friend Overridable Function Describe() As String
            Return ""
        End Function
    End Class

    Public Class Entity
        Inherits DBObject
        Public Property Layer As String = "0"
        Public Property ColorIndex As Integer = 256
        Public Property Visible As Boolean = True
        Public Property Color As Colors.Color
            Get
                Return Colors.Color.FromColorIndex(Colors.ColorMethod.ByAci, CShort(ColorIndex))
            End Get
            Set(value As Colors.Color)
                ColorIndex = value.ColorIndex
            End Set
        End Property
        Public Property LayerId As ObjectId
            Get
                Dim lt As LayerTable = Database?.LayerTableId.GetObject(OpenMode.ForRead)
                Return If(lt IsNot Nothing AndAlso lt.Has(Layer), lt(Layer), ObjectId.Null)
            End Get
            Set(value As ObjectId)
                Layer = CType(value.GetObject(OpenMode.ForRead), LayerTableRecord).Name
            End Set
        End Property
        ''' <summary>The DXF name that selection filters match (code 0).</summary>
        Public Overridable ReadOnly Property DxfName As String
            Get
                Return FileKind
            End Get
        End Property
        ''' <summary>Called after the drawing file placed this entity, for what its options add.</summary>
        Friend Overridable Sub Loaded(a As DrawingArgs)
        End Sub
        Public Sub SetDatabaseDefaults()
            If Database IsNot Nothing Then SetDatabaseDefaults(Database)
        End Sub
        ''' <summary>
        ''' Only the layer is copied from the current layer; AutoCAD also applies the drawing's
        ''' current colour, linetype, linetype scale, lineweight and other entity defaults.
        ''' </summary>
        Public Sub SetDatabaseDefaults(db As Database)
            Layer = CType(db.Clayer.GetObject(OpenMode.ForRead), LayerTableRecord).Name
        End Sub
    End Class

    Public Class SymbolTableRecord
        Inherits DBObject
        Public Property Name As String
    End Class

    Public Class SymbolTable
        Inherits DBObject
        Implements IEnumerable
        Friend ReadOnly Records As New List(Of SymbolTableRecord)
        Public Function Has(name As String) As Boolean
            Return Records.Any(Function(r) Not r.IsErased AndAlso String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public ReadOnly Property Item(name As String) As ObjectId
            Get
                Dim r = Records.FirstOrDefault(Function(x) Not x.IsErased AndAlso String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If r Is Nothing Then Throw New Runtime.Exception(ErrorStatus.KeyNotFound, name)
                Return r.ObjectId
            End Get
        End Property
        Public Function Add(record As SymbolTableRecord) As ObjectId
            If Has(record.Name) Then Throw New Runtime.Exception(ErrorStatus.DuplicateRecordName, record.Name)
            record.Register(Database)
            record.OwnerId = ObjectId
            Records.Add(record)
            Return record.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Records.Where(Function(r) Not r.IsErased).Select(Function(r) r.ObjectId).GetEnumerator()
        End Function
    End Class

    <FileKind("LAYER")>
    Public Class LayerTableRecord
        Inherits SymbolTableRecord
        Public Property ColorIndex As Integer = 7
        Public Property IsOff As Boolean
        Public Property IsFrozen As Boolean
        Public Property Color As Colors.Color
            Get
                Return Colors.Color.FromColorIndex(Colors.ColorMethod.ByAci, CShort(ColorIndex))
            End Get
            Set(value As Colors.Color)
                ColorIndex = value.ColorIndex
            End Set
        End Property
    End Class

    Public Class LayerTable
        Inherits SymbolTable
    End Class

    ''' <summary>A block definition: model space, paper space or a named block.</summary>
    <FileKind("BLOCK")>
    Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable
        Public Const ModelSpace As String = "*Model_Space"
        Public Const PaperSpace As String = "*Paper_Space"
        Friend ReadOnly Entities As New List(Of Entity)
        Public Property Origin As Geometry.Point3d
        ''' <summary>
        ''' Any name starting with an asterisk counts, so an anonymous block such as *U1 would too;
        ''' in AutoCAD only records tied to a layout report true.
        ''' </summary>
        Public ReadOnly Property IsLayout As Boolean
            Get
                Return Name.StartsWith("*")
            End Get
        End Property
        Public Function AppendEntity(ent As Entity) As ObjectId
            If Database Is Nothing Then Throw New Runtime.Exception(ErrorStatus.NotApplicable, "Block not in a drawing")
            ent.Register(Database)
            ent.OwnerId = ObjectId
            Entities.Add(ent)
            Return ent.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Entities.Where(Function(e) Not e.IsErased).Select(Function(e) e.ObjectId).ToList().GetEnumerator()
        End Function
    End Class

    Public Class BlockTable
        Inherits SymbolTable
    End Class

    Public Class Database
        Implements IDisposable
        Friend ReadOnly AllObjects As New List(Of DBObject)
        Private _lastHandle As Long = &H100
        Public ReadOnly Property BlockTableId As ObjectId
        Public ReadOnly Property LayerTableId As ObjectId
        Public Property Clayer As ObjectId
        Public Property Filename As String = ""
        Public ReadOnly Property TransactionManager As TransactionManager

        Public Sub New()
            Me.New(True, False)
        End Sub
        ''' <summary>
        ''' Both arguments are ignored, and the block table, layer table, both spaces and layer 0
        ''' are always built; AutoCAD builds them only when buildDefaultDrawing is true and
        ''' otherwise leaves a blank database for ReadDwgFile.
        ''' </summary>
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            TransactionManager = New TransactionManager(Me)
            Dim bt As New BlockTable
            bt.Register(Me)
            _BlockTableId = bt.ObjectId
            Dim lt As New LayerTable
            lt.Register(Me)
            _LayerTableId = lt.ObjectId
            bt.Add(New BlockTableRecord With {.Name = BlockTableRecord.ModelSpace})
            bt.Add(New BlockTableRecord With {.Name = BlockTableRecord.PaperSpace})
            Clayer = lt.Add(New LayerTableRecord With {.Name = "0"})
        End Sub
        Friend Function NextHandle() As Handle
            _lastHandle += 1
            Return New Handle(_lastHandle)
        End Function
        Public Function GetObjectId(createIfNotFound As Boolean, objHandle As Handle, xRefId As Integer) As ObjectId
            Dim o = AllObjects.FirstOrDefault(Function(x) x.Handle.Value = objHandle.Value)
            If o Is Nothing Then Throw New Runtime.Exception(ErrorStatus.KeyNotFound, "No object " & objHandle.ToString())
            Return o.ObjectId
        End Function
        Friend ReadOnly Property ModelSpaceId As ObjectId
            Get
                Return Space(BlockTableRecord.ModelSpace).ObjectId
            End Get
        End Property
        ''' <summary>Objects outside the block tables, such as point groups.</summary>
        Friend ReadOnly NamedObjects As New List(Of DBObject)
        Friend Function Space(name As String) As BlockTableRecord
            Return CType(CType(BlockTableId.GetObject(OpenMode.ForRead), BlockTable)(name).GetObject(OpenMode.ForRead), BlockTableRecord)
        End Function
        ''' <summary>Reads a drawing file (the plain text layout of DrawingFile) into this drawing.</summary>
        Public Sub ReadDwgFile(fileName As String, mode As IO.FileShare, allowCPConversion As Boolean, password As String)
            Me.Filename = IO.Path.GetFullPath(fileName)
            DrawingFile.Read(Me, IO.File.ReadAllLines(fileName))
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TransactionManager
        Private ReadOnly _db As Database
        Private ReadOnly _open As New Stack(Of Transaction)
        Friend Sub New(db As Database)
            _db = db
        End Sub
        Public Function StartTransaction() As Transaction
            Dim t As New Transaction(Me)
            _open.Push(t)
            Return t
        End Function
        ''' <summary>
        ''' Pushed onto the same stack as StartTransaction, so it becomes TopTransaction; in AutoCAD
        ''' an open-close transaction stays off that stack.
        ''' </summary>
        Public Function StartOpenCloseTransaction() As Transaction
            Return StartTransaction()
        End Function
        Public ReadOnly Property TopTransaction As Transaction
            Get
                Return If(_open.Count = 0, Nothing, _open.Peek())
            End Get
        End Property
        Friend Sub Ended(t As Transaction)
            If _open.Count > 0 AndAlso _open.Peek() Is t Then _open.Pop()
        End Sub
    End Class

    ''' <summary>Objects are changed in place; what was added and not committed is erased again.</summary>
    Public Class Transaction
        Implements IDisposable
        Private ReadOnly _manager As TransactionManager
        Private ReadOnly _added As New List(Of DBObject)
        Private _done As Boolean
        Friend Sub New(manager As TransactionManager)
            _manager = manager
        End Sub
        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return id.GetObject(mode)
        End Function
        ''' <summary>
        ''' openErased is ignored, so erased objects open either way; in AutoCAD only a true value
        ''' lets an erased object open.
        ''' </summary>
        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            Return id.GetObject(mode)
        End Function
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            If add Then _added.Add(obj)
        End Sub
        Public Sub Commit()
            _done = True
            _manager.Ended(Me)
        End Sub
        Public Sub Abort()
            If Not _done Then
                For Each o In _added
                    o.Erase()
                Next
            End If
            _done = True
            _manager.Ended(Me)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Abort()
        End Sub
    End Class

    Public Enum DxfCode
        Start = 0
        Text = 1
        LayerName = 8
        [Operator] = -4
    End Enum

    Public Structure TypedValue
        Public ReadOnly TypeCode As Short
        Public ReadOnly Value As Object
        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode)
            Me.Value = value
        End Sub
    End Structure
End Namespace
