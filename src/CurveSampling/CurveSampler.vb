Option Compare Text
Option Strict On
#If Not UNMANAGED Then '3d-arx
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
#Else 'unmanaged 'brx
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
#End If
Namespace CurveSampling
''' <summary>
''' Helpers that turn drawing curves into point collections; with UNMANAGED defined they build
''' against Teigha types instead of AutoCAD.
''' </summary>
Module CurveSampler

    Private Sub AppendPoints(ByRef pts As Point3dCollection, ByRef ptstart As Point3dCollection)
    End Sub

    Public Sub AddPoint(ByRef pts As Point3dCollection, ByRef pt As Point3d)
    End Sub

    ''' <summary>
    ''' factor defaults to 0.01 and angle to 5.0 when omitted; the typed samplers repeat the 0.01
    ''' default.
    ''' </summary>
    Public Function GetSamplePoints(ByRef entityId As ObjectId, Optional ByVal factor As Double = 0.01, Optional ByVal angle As Double = 5.0) As Point3dCollection

        Return Nothing

    End Function

    Public Function SampleLine(ByRef ent As Line, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing
    End Function

    Public Function SamplePolyline3d(ByRef entity As Polyline3d, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing
    End Function

    Public Function SamplePolyline(ByRef entity As Polyline, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing

    End Function

    Public Function SamplePolyline2d(ByRef entity As Polyline2d, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing

    End Function

    Public Function SampleArc(ByRef arc As Arc, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing
    End Function

    Public Function SampleCircle(ByRef ent As Circle, Optional ByVal factor As Double = 0.01) As Point3dCollection

        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike the typed samplers, factor has no default here and must always be passed.
    ''' </summary>
    Public Function SampleCurve(ByRef obj As Curve, ByVal factor As Double) As Point3dCollection
        Return Nothing
    End Function
End Module
End Namespace
