' Stand-in for the host's current view: the editor's GetCurrentView / SetCurrentView and the view
' record (centre, width and height in drawing units) they pass.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.DatabaseServices
    Public Class ViewTableRecord
        Inherits SymbolTableRecord
        Public Property CenterPoint As Point2d
        Public Property Width As Double
        Public Property Height As Double
    End Class
End Namespace

Namespace Autodesk.AutoCAD.EditorInput
    Partial Public Class Editor
        Private _view As New ViewTableRecord With {.Width = 100, .Height = 100}
        ''' <summary>A copy of the view the editor shows.</summary>
        Public Function GetCurrentView() As ViewTableRecord
            Return New ViewTableRecord With {.CenterPoint = _view.CenterPoint, .Width = _view.Width, .Height = _view.Height}
        End Function
        Public Sub SetCurrentView(value As ViewTableRecord)
            _view = New ViewTableRecord With {.CenterPoint = value.CenterPoint, .Width = value.Width, .Height = value.Height}
        End Sub
    End Class
End Namespace
