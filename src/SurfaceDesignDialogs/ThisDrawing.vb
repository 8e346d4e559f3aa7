Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports AcadApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace SurfaceDesignDialogs
''' <summary>
''' ThisDrawing is the active drawing: its editor and its note texts.
''' </summary>
Friend Module ThisDrawingModule
    Public ReadOnly Property ThisDrawing As ActiveDrawing
        Get
            Return New ActiveDrawing(AcadApp.DocumentManager.MdiActiveDocument)
        End Get
    End Property
End Module

Friend Class ActiveDrawing
    Private ReadOnly _document As Document

    Public Sub New(ByVal doc As Document)
        _document = doc
    End Sub

    Public ReadOnly Property Editor As Editor
        Get
            Return _document.Editor
        End Get
    End Property

    ''' <summary>
    ''' The note texts are kept with the drawing, so each drawing has its own.
    ''' </summary>
    Public Property Textstring(ByVal index As Integer) As String
        Get
            Return If(CStr(_document.UserData("Textstring" & index)), "")
        End Get
        Set(ByVal value As String)
            _document.UserData("Textstring" & index) = value
        End Set
    End Property
End Class
End Namespace
