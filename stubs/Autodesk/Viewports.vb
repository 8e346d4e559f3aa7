' Stand-in for the host's paper space viewports (Autodesk.AutoCAD.DatabaseServices.Viewport).
Imports Autodesk.AutoCAD.Geometry

Namespace Autodesk.AutoCAD.DatabaseServices
    ''' <summary>A window in paper space (CenterPoint, Width, Height) onto model space (ViewCenter, ViewHeight).</summary>
    <FileKind("VIEWPORT")>
    Public Class Viewport
        Inherits Entity
        Public Property CenterPoint As Point3d
        Public Property Width As Double
        Public Property Height As Double
        Public Property ViewCenter As Point2d
        Public Property ViewHeight As Double
        ''' <summary>Paper units per model unit; setting it changes ViewHeight.</summary>
        Public Property CustomScale As Double
            Get
                Return Height / ViewHeight
            End Get
            Set(value As Double)
                ViewHeight = Height / value
            End Set
        End Property
        Friend Overrides Function Describe() As String
            Return DrawingFile.Pt(CenterPoint) & " " & DrawingFile.Num(Width) & " " & DrawingFile.Num(Height) & " " &
                DrawingFile.Num(ViewCenter.X) & "," & DrawingFile.Num(ViewCenter.Y) & " " & DrawingFile.Num(ViewHeight)
        End Function
        Friend Shared Function FromFile(a As DrawingArgs, db As Database) As DBObject
            Dim vc = a.P(3)
            Return New Viewport With {.CenterPoint = a.P(0), .Width = a.D(1), .Height = a.D(2), .ViewCenter = New Point2d(vc.X, vc.Y), .ViewHeight = a.D(4)}
        End Function
    End Class
End Namespace
