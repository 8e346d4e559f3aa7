' Part of the host stand-in: the plain text drawing file. One object a line, KIND then its fields,
' split by white space ("..." keeps spaces), points as x,y[,z], options as key=value (layer=,
' color=, space=paper). Lines starting with # are comments. LIST writes the same layout with each
' object's handle in front.
Imports System.Globalization
Imports System.Reflection
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.DatabaseServices
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class FileKindAttribute
        Inherits Attribute
        Public ReadOnly Kind As String
        Public Sub New(kind As String)
            Me.Kind = kind
        End Sub
    End Class

    ''' <summary>The fields of one line of a drawing file.</summary>
    Public Class DrawingArgs
        Public Kind As String
        Public ReadOnly Fields As New List(Of String)
        Public ReadOnly Options As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Function P(i As Integer) As Point3d
            Dim pt As Point3d
            If Not EditorInput.Editor.ParsePoint(Fields(i), pt) Then Throw New FormatException("Not a point: " & Fields(i))
            Return pt
        End Function
        Public Function D(i As Integer) As Double
            Return Double.Parse(Fields(i), CultureInfo.InvariantCulture)
        End Function
        Public Function Opt(name As String, defaultValue As String) As String
            Dim v As String = Nothing
            Return If(Options.TryGetValue(name, v), v, defaultValue)
        End Function
        ''' <summary>Adds the fields from the given one on, each x,y[,bulge], as vertices of the polyline.</summary>
        Public Sub AddVertices(pl As Polyline, from As Integer)
            For Each f In Fields.Skip(from)
                Dim v = f.Split(","c).Select(Function(x) Double.Parse(x, CultureInfo.InvariantCulture)).ToArray()
                pl.AddVertexAt(pl.NumberOfVertices, New Point2d(v(0), v(1)), If(v.Length > 2, v(2), 0), 0, 0)
            Next
        End Sub
        Public Function Points(from As Integer) As Point3dCollection
            Return New Point3dCollection(Enumerable.Range(from, Fields.Count - from).Select(Function(i) P(i)).ToArray())
        End Function
    End Class

    Public Module DrawingFile
        Public Function Num(v As Double) As String
            Return Math.Round(v, 6).ToString("0.######", CultureInfo.InvariantCulture)
        End Function
        Public Function Pt(p As Point3d) As String
            Return Num(p.X) & "," & Num(p.Y) & "," & Num(p.Z)
        End Function
        Public Function Str(s As String) As String
            Return """" & If(s, "").Replace("""", "'") & """"
        End Function

        Public Function KindOf(t As Type) As String
            Dim a = t.GetCustomAttribute(Of FileKindAttribute)()
            Return If(a Is Nothing, t.Name.ToUpperInvariant(), a.Kind)
        End Function

        Public Function Split(line As String) As List(Of String)
            Dim result As New List(Of String)
            Dim i = 0
            While i < line.Length
                If Char.IsWhiteSpace(line(i)) Then i += 1 : Continue While
                Dim sb As New Text.StringBuilder
                Dim quoted = False
                While i < line.Length AndAlso (quoted OrElse Not Char.IsWhiteSpace(line(i)))
                    If line(i) = """"c Then quoted = Not quoted Else sb.Append(line(i))
                    i += 1
                End While
                result.Add(sb.ToString())
            End While
            Return result
        End Function

        Public Function Parse(line As String) As DrawingArgs
            Dim t = Split(line)
            Dim a As New DrawingArgs With {.Kind = t(0).ToUpperInvariant()}
            For Each f In t.Skip(1)
                Dim eq = f.IndexOf("="c)
                If eq > 0 AndAlso Not f.StartsWith("""") Then a.Options(f.Substring(0, eq)) = f.Substring(eq + 1) Else a.Fields.Add(f)
            Next
            Return a
        End Function

        Private Function Create(a As DrawingArgs, db As Database) As DBObject
            Select Case a.Kind
                Case "LAYER" : Return New LayerTableRecord With {.Name = a.Fields(0), .ColorIndex = CInt(a.Opt("color", "7"))}
                Case "BLOCK" : Return New BlockTableRecord With {.Name = a.Fields(0)}
                Case "LINE" : Return New Line(a.P(0), a.P(1))
                Case "ARC" : Return New Arc(a.P(0), a.D(1), a.D(2), a.D(3))
                Case "CIRCLE" : Return New Circle(a.P(0), Vector3d.ZAxis, a.D(1))
                Case "POINT" : Return New DBPoint(a.P(0))
                Case "TEXT" : Return New DBText With {.Position = a.P(0), .Height = a.D(1), .TextString = a.Fields(2), .Rotation = Double.Parse(a.Opt("rotation", "0"), CultureInfo.InvariantCulture)}
                Case "PLINE3D" : Return New Polyline3d(Poly3dType.SimplePoly, a.Points(0), a.Opt("closed", "0") = "1")
                Case "PLINE2D" : Return New Polyline2d(Poly2dType.SimplePoly, a.Points(0), Double.Parse(a.Opt("elevation", "0"), CultureInfo.InvariantCulture), a.Opt("closed", "0") = "1", 0, 0, Nothing)
                Case "PLINE"
                    Dim pl As New Polyline With {.Elevation = Double.Parse(a.Opt("elevation", "0"), CultureInfo.InvariantCulture), .Closed = a.Opt("closed", "0") = "1"}
                    a.AddVertices(pl, 0)
                    Return pl
                Case "INSERT"
                    Dim bt = CType(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                    Return New BlockReference(a.P(1), bt(a.Fields(0))) With {.Rotation = Double.Parse(a.Opt("rotation", "0"), CultureInfo.InvariantCulture)}
            End Select
            ' Other kinds (the Civil 3D objects) read themselves with a Shared FromFile(args, db).
            For Each t In GetType(DrawingFile).Assembly.GetTypes()
                If t.GetCustomAttribute(Of FileKindAttribute)()?.Kind = a.Kind Then
                    Return CType(t.GetMethod("FromFile", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Nothing, {a, db}), DBObject)
                End If
            Next
            Throw New FormatException("Unknown kind " & a.Kind)
        End Function

        ''' <summary>Reads the lines into the drawing; a line that does not read is reported and skipped.</summary>
        Public Sub Read(db As Database, lines As IEnumerable(Of String))
            Dim n = 0
            For Each line In lines
                n += 1
                If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
                Try
                    Dim a = Parse(line)
                    Dim o = Create(a, db)
                    If TypeOf o Is SymbolTableRecord Then
                        Dim table = If(TypeOf o Is LayerTableRecord, db.LayerTableId, db.BlockTableId)
                        CType(table.GetObject(OpenMode.ForWrite), SymbolTable).Add(CType(o, SymbolTableRecord))
                    ElseIf TypeOf o Is Entity Then
                        Dim e = CType(o, Entity)
                        e.Layer = a.Opt("layer", "0")
                        e.ColorIndex = CInt(a.Opt("color", "256"))
                        db.Space(If(a.Opt("space", "model") = "paper", BlockTableRecord.PaperSpace, BlockTableRecord.ModelSpace)).AppendEntity(e)
                        e.Loaded(a)
                    ElseIf o.Database Is Nothing Then
                        o.Register(db)
                        db.NamedObjects.Add(o)
                    End If
                Catch ex As System.Exception
                    Console.WriteLine("Drawing line " & n & " skipped: " & If(ex.InnerException, ex).Message)
                End Try
            Next
        End Sub

        ''' <summary>One line an object: layers, blocks, model space, paper space, then other objects.</summary>
        Public Function List(db As Database) As List(Of String)
            Dim out As New List(Of String)
            Dim lt = CType(db.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
            For Each r In lt.Records.Where(Function(x) Not x.IsErased)
                out.Add(r.Handle.ToString() & " LAYER " & Str(r.Name) & " color=" & CType(r, LayerTableRecord).ColorIndex)
            Next
            Dim bt = CType(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
            For Each r In bt.Records.Cast(Of BlockTableRecord)().Where(Function(x) Not x.IsErased AndAlso Not x.IsLayout)
                out.Add(r.Handle.ToString() & " BLOCK " & Str(r.Name))
            Next
            For Each spaceName In {BlockTableRecord.ModelSpace, BlockTableRecord.PaperSpace}
                For Each e In db.Space(spaceName).Entities.Where(Function(x) Not x.IsErased)
                    out.Add((e.Handle.ToString() & " " & e.FileKind & " " & e.Describe()).TrimEnd() & " layer=" & Str(e.Layer) &
                            If(e.ColorIndex <> 256, " color=" & e.ColorIndex, "") & If(spaceName = BlockTableRecord.PaperSpace, " space=paper", ""))
                Next
            Next
            For Each o In db.NamedObjects.Where(Function(x) Not x.IsErased)
                out.Add((o.Handle.ToString() & " " & o.FileKind & " " & o.Describe()).TrimEnd())
            Next
            Return out
        End Function
    End Module
End Namespace
