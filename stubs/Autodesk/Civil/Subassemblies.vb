' Stand-in for Civil 3D's subassemblies (Autodesk.Civil.DatabaseServices) and CivilDocument.SubassemblyCollection.
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.DatabaseServices

Namespace Autodesk.Civil.DatabaseServices
    ''' <summary>A subassembly in model space. The real API draws fills, markers and link colours through
    ''' its styles; the stand-in keeps these three display settings on the subassembly itself.</summary>
    <FileKind("SUBASSEMBLY")>
    Public NotInheritable Class Subassembly
        Inherits Autodesk.AutoCAD.DatabaseServices.Entity
        Public Property Name As String = ""
        Public Property FillVisible As Boolean = True
        Public Property MarkerVisible As Boolean = True
        Public Property LinkColor As Color = Color.FromColorIndex(ColorMethod.ByLayer, 256)
        Friend Overrides Function Describe() As String
            Return DrawingFile.Str(Name) & " fill=" & If(FillVisible, 1, 0) & " marker=" & If(MarkerVisible, 1, 0) & " linkcolor=" & LinkColor.ColorIndex
        End Function
        ''' <summary>SUBASSEMBLY "name" [fill=1] [marker=1] [linkcolor=256]</summary>
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Return New Subassembly With {.Name = a.Fields(0), .FillVisible = a.Opt("fill", "1") = "1", .MarkerVisible = a.Opt("marker", "1") = "1",
                                         .LinkColor = Color.FromColorIndex(ColorMethod.ByAci, CShort(a.Opt("linkcolor", "256")))}
        End Function
    End Class

    Public NotInheritable Class SubassemblyCollection
        Implements IEnumerable(Of ObjectId)
        Private ReadOnly _doc As ApplicationServices.CivilDocument
        Friend Sub New(doc As ApplicationServices.CivilDocument)
            _doc = doc
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return _doc.Ids(Of Subassembly)().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace

Namespace Autodesk.Civil.ApplicationServices
    Partial Public Class CivilDocument
        Public ReadOnly Property SubassemblyCollection As SubassemblyCollection
            Get
                Return New SubassemblyCollection(Me)
            End Get
        End Property
    End Class
End Namespace
