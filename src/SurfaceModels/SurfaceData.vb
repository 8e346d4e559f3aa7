Option Compare Text
Option Strict On
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput

Namespace SurfaceModels
''' <summary>
''' Module-level container for the settings and sample structures that TinVolumeForm passes between
''' its drawing steps.
''' </summary>
Module SurfaceData
    Public DebugEnabled As Boolean

    ''' <summary>
    ''' Per-run options; ConfigureProgress fills SurfaceName, LayerName, PrefixText and UseTriangles
    ''' from the dialog, cmdOK_Click reads UseTriangles, and CreateResult reads PrefixText and
    ''' LayerName.
    ''' </summary>
    Public Structure VolumeSettings

        Public SurfaceName As String
        Public UseFilter As Boolean
        Public ReverseOrder As Boolean
        Public LayerName As String
        Public PrefixText As String
        Public IncludeErased As Boolean
        Public UseTriangles As Boolean
        Public MinElevation As Double
        Public MaxElevation As Double
    End Structure

    Private Structure IndexPair

        Public Row As Integer
        Public Column As Integer

    End Structure

    ''' <summary>
    ''' One sampled location. In TinVolumeForm, X and Y hold a triangle centroid or a vertex,
    ''' Elevation the base surface height, Z the comparison surface height, Depth their difference
    ''' and Height the text size.
    ''' </summary>
    Public Structure SamplePoint

        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Index As Integer
        Public Station As Double
        Public Offset As Double
        Public Slope As Double
        Public Count As Integer
        Public Distance As Double
        Public Elevation As Double
        Public Grade As Double
        Public Group As Integer
        Public Weight As Double
        Public Angle As Double
        Public Bearing As Double
        Public Tolerance As Double
        Public Depth As Double
        Public Height As Double
        ''' <summary>
        ''' Short, matching the eFlag parameter of SavePoint.
        ''' </summary>
        Public Flags As Short
    End Structure

    Private Structure GridExtent

        Public Row As Integer
        Public Column As Integer
        Public MinX As Double
        Public MinY As Double
        Public MaxX As Double
        Public MaxY As Double
        Public Value As Double

    End Structure

End Module
End Namespace
