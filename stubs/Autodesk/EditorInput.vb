' Stand-in for the host's Autodesk.AutoCAD.EditorInput namespace: the command line. Each prompt
' writes its message to standard output and reads its answer from standard input, one line each:
' a point as x,y[,z], an object by its handle, a selection as handles or ALL, an empty line for
' Enter; the end of input or *Cancel* cancels.
Imports System.Globalization
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.EditorInput
    Public Enum PromptStatus
        [Error] = -5001
        Cancel = -5002
        None = 5000
        OK = 5100
        Modeless = 5027
        Other = 5028
        Keyword = -5005
    End Enum

    Public Class KeywordCollection
        Inherits List(Of String)
        Public Overloads Sub Add(globalName As String)
            MyBase.Add(globalName)
        End Sub
        ''' <summary>
        ''' Unlike AutoCAD, which shows the display name and matches what the user types against the
        ''' local name, this stub drops both and keeps only the global name, so prompts show and
        ''' match global names alone.
        ''' </summary>
        Public Overloads Sub Add(globalName As String, localName As String, displayName As String)
            MyBase.Add(globalName)
        End Sub
        Public Property [Default] As String
    End Class

    Public Class PromptOptions
        Public Property Message As String
        Public ReadOnly Property Keywords As New KeywordCollection
        Public Property AllowNone As Boolean
        ''' <summary>
        ''' This stub never reads this property: GetKeywords always adds the bracketed keyword list
        ''' and the other prompts never do, whereas AutoCAD appends the keywords to the message only
        ''' while this is True.
        ''' </summary>
        Public Property AppendKeywordsToMessage As Boolean = True
        Public Sub New(message As String)
            Me.Message = message
        End Sub
        ''' <summary>
        ''' AutoCAD takes the shown keywords from the bracketed part of the message. This stub keeps
        ''' the whole string as the message, so GetKeywords shows the bracket list a second time.
        ''' </summary>
        Public Sub SetMessageAndKeywords(messageAndKeywords As String, globalKeywords As String)
            Message = messageAndKeywords
            Keywords.Clear()
            For Each k In globalKeywords.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Keywords.Add(k)
            Next
        End Sub
    End Class

    Public Class PromptStringOptions
        Inherits PromptOptions
        Public Property AllowSpaces As Boolean
        Public Property DefaultValue As String = ""
        Public Property UseDefaultValue As Boolean
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptNumericalOptions
        Inherits PromptOptions
        Public Property AllowZero As Boolean = True
        Public Property AllowNegative As Boolean = True
        Public Property UseDefaultValue As Boolean
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptIntegerOptions
        Inherits PromptNumericalOptions
        Public Property DefaultValue As Integer
        Public Property LowerLimit As Integer = Integer.MinValue
        Public Property UpperLimit As Integer = Integer.MaxValue
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptDoubleOptions
        Inherits PromptNumericalOptions
        Public Property DefaultValue As Double
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptDistanceOptions
        Inherits PromptDoubleOptions
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptPointOptions
        Inherits PromptOptions
        Public Property UseBasePoint As Boolean
        Public Property BasePoint As Point3d
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptEntityOptions
        Inherits PromptOptions
        Friend ReadOnly Allowed As New List(Of Tuple(Of Type, Boolean))
        Friend RejectMessage As String = "Object of wrong type."
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Sub SetRejectMessage(message As String)
            RejectMessage = message
        End Sub
        ''' <summary>
        ''' AutoCAD throws if this is called before SetRejectMessage. This stub has no such check
        ''' and falls back to its own default reject message.
        ''' </summary>
        Public Sub AddAllowedClass(type As Type, exactMatch As Boolean)
            Allowed.Add(Tuple.Create(type, exactMatch))
        End Sub
    End Class

    Public Class PromptNestedEntityOptions
        Inherits PromptOptions
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptSelectionOptions
        Public Property MessageForAdding As String = "Select objects"
        Public Property SingleOnly As Boolean
        Public Property AllowDuplicates As Boolean
    End Class

    Public Class PromptKeywordOptions
        Inherits PromptOptions
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PromptResult
        Public Property Status As PromptStatus
        Public Property StringResult As String = ""
    End Class

    Public Class PromptIntegerResult
        Inherits PromptResult
        Public Property Value As Integer
    End Class

    Public Class PromptDoubleResult
        Inherits PromptResult
        Public Property Value As Double
    End Class

    Public Class PromptPointResult
        Inherits PromptResult
        Public Property Value As Point3d
    End Class

    Public Class PromptEntityResult
        Inherits PromptResult
        Public Property ObjectId As ObjectId
        Public Property PickedPoint As Point3d
    End Class

    Public Class PromptNestedEntityResult
        Inherits PromptEntityResult
    End Class

    Public Class SelectionSet
        Implements IEnumerable
        Private ReadOnly _ids As ObjectId()
        Friend Sub New(ids As ObjectId())
            _ids = ids
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _ids.Length
            End Get
        End Property
        Public Function GetObjectIds() As ObjectId()
            Return CType(_ids.Clone(), ObjectId())
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _ids.Select(Function(i) New SelectedObject(i)).GetEnumerator()
        End Function
    End Class

    Public Class SelectedObject
        Public ReadOnly Property ObjectId As ObjectId
        Friend Sub New(id As ObjectId)
            ObjectId = id
        End Sub
    End Class

    Public Class PromptSelectionResult
        Inherits PromptResult
        Public Property Value As SelectionSet
    End Class

    ''' <summary>Keeps objects whose DXF name (code 0) or layer (code 8) fits a comma list with * and ?.</summary>
    Public Class SelectionFilter
        Private ReadOnly _values As TypedValue()
        Public Sub New(value As TypedValue())
            _values = value
        End Sub
        ''' <summary>
        ''' Only DXF codes 0 and 8 are tested here. An entry with any other code is skipped and so
        ''' keeps every object, whereas AutoCAD's filter also honours other group codes, such as
        ''' color, and the -4 logical operators.
        ''' </summary>
        Friend Function Accepts(e As Entity) As Boolean
            For Each v In _values
                Dim field = If(v.TypeCode = DxfCode.Start, e.DxfName, If(v.TypeCode = DxfCode.LayerName, e.Layer, Nothing))
                If field Is Nothing Then Continue For
                If Not CStr(v.Value).Split(","c).Any(Function(p) field.ToUpperInvariant() Like p.Trim().ToUpperInvariant()) Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class Editor
        Private ReadOnly _document As Document
        Private _implied As ObjectId() = {}
        Friend Sub New(doc As Document)
            _document = doc
        End Sub
        Public ReadOnly Property Document As Document
            Get
                Return _document
            End Get
        End Property

        Public Sub WriteMessage(message As String, ParamArray parameter As Object())
            Console.Write(If(parameter Is Nothing OrElse parameter.Length = 0, message, String.Format(CultureInfo.InvariantCulture, message, parameter)))
        End Sub

        ''' <summary>Writes the prompt, reads one line; Nothing means cancelled.</summary>
        Private Function Ask(message As String) As String
            Console.Write(If(message, "").TrimStart(ControlChars.Cr, ControlChars.Lf) & " ")
            Dim line = Console.In.ReadLine()
            If line Is Nothing OrElse line.Trim() = "*Cancel*" Then
                Console.WriteLine("*Cancel*")
                Return Nothing
            End If
            Console.WriteLine(line)
            Return line.Trim()
        End Function

        Private Shared Function Keyword(o As PromptOptions, answer As String) As String
            Return o.Keywords.FirstOrDefault(Function(k) k.StartsWith(answer, StringComparison.OrdinalIgnoreCase) AndAlso answer <> "")
        End Function

        Private Shared Function Parsed(Of T As {PromptResult, New})(answer As String, o As PromptOptions) As T
            If answer Is Nothing Then Return New T With {.Status = PromptStatus.Cancel}
            If answer = "" Then Return New T With {.Status = PromptStatus.None}
            Dim k = If(o Is Nothing, Nothing, Keyword(o, answer))
            If k IsNot Nothing Then Return New T With {.Status = PromptStatus.Keyword, .StringResult = k}
            Return Nothing
        End Function

        Public Function GetString(options As PromptStringOptions) As PromptResult
            Dim a = Ask(options.Message)
            If a = "" AndAlso a IsNot Nothing AndAlso options.UseDefaultValue Then Return New PromptResult With {.Status = PromptStatus.OK, .StringResult = options.DefaultValue}
            If a Is Nothing Then Return New PromptResult With {.Status = PromptStatus.Cancel}
            If Not options.AllowSpaces AndAlso a.Contains(" ") Then a = a.Substring(0, a.IndexOf(" "c))
            Return New PromptResult With {.Status = PromptStatus.OK, .StringResult = a}
        End Function
        Public Function GetString(message As String) As PromptResult
            Return GetString(New PromptStringOptions(message))
        End Function

        Public Function GetKeywords(options As PromptKeywordOptions) As PromptResult
            Do
                Dim a = Ask(options.Message & " [" & String.Join("/", options.Keywords) & "]")
                If a = "" AndAlso a IsNot Nothing AndAlso options.Keywords.Default IsNot Nothing Then Return New PromptResult With {.Status = PromptStatus.OK, .StringResult = options.Keywords.Default}
                Dim r = Parsed(Of PromptResult)(a, options)
                If r Is Nothing Then Console.WriteLine("Invalid option keyword.") : Continue Do
                If r.Status = PromptStatus.Keyword Then r.Status = PromptStatus.OK
                Return r
            Loop
        End Function

        Public Function GetInteger(options As PromptIntegerOptions) As PromptIntegerResult
            Do
                Dim a = Ask(options.Message)
                Dim r = Parsed(Of PromptIntegerResult)(a, options)
                If r IsNot Nothing Then
                    If r.Status = PromptStatus.None AndAlso options.UseDefaultValue Then Return New PromptIntegerResult With {.Status = PromptStatus.OK, .Value = options.DefaultValue}
                    Return r
                End If
                Dim v As Integer
                If Not Integer.TryParse(a, NumberStyles.Integer, CultureInfo.InvariantCulture, v) Then
                    Console.WriteLine("Requires an integer value.")
                ElseIf (v = 0 AndAlso Not options.AllowZero) OrElse (v < 0 AndAlso Not options.AllowNegative) OrElse v < options.LowerLimit OrElse v > options.UpperLimit Then
                    Console.WriteLine("Value out of range.")
                Else
                    Return New PromptIntegerResult With {.Status = PromptStatus.OK, .Value = v}
                End If
            Loop
        End Function
        Public Function GetInteger(message As String) As PromptIntegerResult
            Return GetInteger(New PromptIntegerOptions(message))
        End Function

        Public Function GetDouble(options As PromptDoubleOptions) As PromptDoubleResult
            Do
                Dim a = Ask(options.Message)
                Dim r = Parsed(Of PromptDoubleResult)(a, options)
                If r IsNot Nothing Then
                    If r.Status = PromptStatus.None AndAlso options.UseDefaultValue Then Return New PromptDoubleResult With {.Status = PromptStatus.OK, .Value = options.DefaultValue}
                    Return r
                End If
                Dim v As Double
                If Not Double.TryParse(a, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then
                    Console.WriteLine("Requires numeric value.")
                ElseIf (v = 0 AndAlso Not options.AllowZero) OrElse (v < 0 AndAlso Not options.AllowNegative) Then
                    Console.WriteLine("Value out of range.")
                Else
                    Return New PromptDoubleResult With {.Status = PromptStatus.OK, .Value = v}
                End If
            Loop
        End Function
        Public Function GetDouble(message As String) As PromptDoubleResult
            Return GetDouble(New PromptDoubleOptions(message))
        End Function
        ''' <summary>
        ''' AutoCAD also lets the user give a distance by picking two points, or one point away from
        ''' a base point. Here only a typed number is accepted, through GetDouble.
        ''' </summary>
        Public Function GetDistance(options As PromptDistanceOptions) As PromptDoubleResult
            Return GetDouble(options)
        End Function
        Public Function GetDistance(message As String) As PromptDoubleResult
            Return GetDouble(New PromptDistanceOptions(message))
        End Function

        Friend Shared Function ParsePoint(text As String, ByRef p As Point3d) As Boolean
            Dim parts = text.Split(","c)
            Dim v(2) As Double
            If parts.Length < 2 OrElse parts.Length > 3 Then Return False
            For i = 0 To parts.Length - 1
                If Not Double.TryParse(parts(i), NumberStyles.Float, CultureInfo.InvariantCulture, v(i)) Then Return False
            Next
            p = New Point3d(v(0), v(1), v(2))
            Return True
        End Function

        ''' <summary>
        ''' BasePoint and UseBasePoint are ignored here, while in AutoCAD they draw a rubber-band
        ''' line from the base point as the user picks.
        ''' </summary>
        Public Function GetPoint(options As PromptPointOptions) As PromptPointResult
            Do
                Dim a = Ask(options.Message)
                Dim r = Parsed(Of PromptPointResult)(a, options)
                If r IsNot Nothing Then Return r
                Dim p As Point3d
                If ParsePoint(a, p) Then Return New PromptPointResult With {.Status = PromptStatus.OK, .Value = p}
                Console.WriteLine("Point or option keyword required.")
            Loop
        End Function
        Public Function GetPoint(message As String) As PromptPointResult
            Return GetPoint(New PromptPointOptions(message))
        End Function

        Private Function FindByHandle(text As String) As Entity
            Dim h As Long
            If Not Long.TryParse(text, NumberStyles.HexNumber, CultureInfo.InvariantCulture, h) Then Return Nothing
            Return TryCast(_document.Database.AllObjects.FirstOrDefault(Function(o) o.Handle.Value = h AndAlso Not o.IsErased), Entity)
        End Function

        Public Function GetEntity(options As PromptEntityOptions) As PromptEntityResult
            Do
                Dim a = Ask(options.Message)
                Dim r = Parsed(Of PromptEntityResult)(a, options)
                If r IsNot Nothing Then Return r
                Dim e = FindByHandle(a)
                If e Is Nothing Then
                    Console.WriteLine("No object found with handle " & a & ".")
                ElseIf options.Allowed.Count > 0 AndAlso Not options.Allowed.Any(Function(t) If(t.Item2, e.GetType() Is t.Item1, t.Item1.IsInstanceOfType(e))) Then
                    Console.WriteLine(options.RejectMessage)
                Else
                    Dim c = TryCast(e, Curve)
                    ' In AutoCAD, PickedPoint is where the user clicked. This stub gives the start
                    ' point of a curve that has pieces, else the origin.
                    Return New PromptEntityResult With {.Status = PromptStatus.OK, .ObjectId = e.ObjectId, .PickedPoint = If(c Is Nothing OrElse c.Pieces().Count = 0, Point3d.Origin, c.StartPoint)}
                End If
            Loop
        End Function
        Public Function GetEntity(message As String) As PromptEntityResult
            Return GetEntity(New PromptEntityOptions(message))
        End Function

        ''' <summary>
        ''' In AutoCAD a nested pick also reports the containing block references and the transform
        ''' to world coordinates. This stub returns only the ObjectId of the object found by handle.
        ''' </summary>
        Public Function GetNestedEntity(options As PromptNestedEntityOptions) As PromptNestedEntityResult
            Do
                Dim a = Ask(options.Message)
                Dim r = Parsed(Of PromptNestedEntityResult)(a, options)
                If r IsNot Nothing Then Return r
                Dim e = FindByHandle(a)
                If e IsNot Nothing Then Return New PromptNestedEntityResult With {.Status = PromptStatus.OK, .ObjectId = e.ObjectId}
                Console.WriteLine("No object found with handle " & a & ".")
            Loop
        End Function

        Public Function GetSelection(options As PromptSelectionOptions, filter As SelectionFilter) As PromptSelectionResult
            Do
                Dim a = Ask(If(options?.MessageForAdding, "Select objects") & ":")
                If a Is Nothing Then Return New PromptSelectionResult With {.Status = PromptStatus.Cancel}
                Dim found As New List(Of ObjectId)
                Dim bad = False
                If a.Equals("ALL", StringComparison.OrdinalIgnoreCase) Then
                    found.AddRange(_document.Database.AllObjects.OfType(Of Entity)().Where(Function(e) Not e.IsErased AndAlso e.OwnerId = _document.Database.ModelSpaceId).Select(Function(e) e.ObjectId))
                Else
                    For Each h In a.Split({" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim e = FindByHandle(h)
                        If e Is Nothing Then Console.WriteLine("No object found with handle " & h & ".") : bad = True Else If Not found.Contains(e.ObjectId) Then found.Add(e.ObjectId)
                    Next
                End If
                If bad Then Continue Do
                If filter IsNot Nothing Then found = found.Where(Function(i) filter.Accepts(CType(i.GetObject(OpenMode.ForRead), Entity))).ToList()
                If options IsNot Nothing AndAlso options.SingleOnly AndAlso found.Count > 1 Then found = found.Take(1).ToList()
                If found.Count = 0 Then Return New PromptSelectionResult With {.Status = PromptStatus.Error}
                Console.WriteLine(found.Count & " found")
                Return New PromptSelectionResult With {.Status = PromptStatus.OK, .Value = New SelectionSet(found.ToArray())}
            Loop
        End Function
        Public Function GetSelection(options As PromptSelectionOptions) As PromptSelectionResult
            Return GetSelection(options, Nothing)
        End Function
        Public Function GetSelection(filter As SelectionFilter) As PromptSelectionResult
            Return GetSelection(New PromptSelectionOptions, filter)
        End Function
        Public Function GetSelection() As PromptSelectionResult
            Return GetSelection(New PromptSelectionOptions, Nothing)
        End Function

        ''' <summary>The pick set: objects selected before the command started.</summary>
        Public Function SelectImplied() As PromptSelectionResult
            Dim ids = _implied.Where(Function(i) Not i.IsErased).ToArray()
            If ids.Length = 0 Then Return New PromptSelectionResult With {.Status = PromptStatus.Error}
            Return New PromptSelectionResult With {.Status = PromptStatus.OK, .Value = New SelectionSet(ids)}
        End Function
        Public Sub SetImpliedSelection(selectedObjects As ObjectId())
            _implied = If(selectedObjects, {})
        End Sub

        ''' <summary>
        ''' Both bodies are empty here, whereas in AutoCAD Regen regenerates the drawing display and
        ''' UpdateScreen refreshes it. In this stub they have no effect.
        ''' </summary>
        Public Sub Regen()
        End Sub
        Public Sub UpdateScreen()
        End Sub
    End Class
End Namespace
