Option Compare Text
Option Strict On
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports SurfaceModels

Namespace TinVolume
''' <summary>
''' Dialog that compares two surfaces and keeps the run flags and the separate cut and fill totals
''' across its event handlers.
''' </summary>
Friend Class TinVolumeForm
    Private isBusy As Boolean
    Private isCancelled As Boolean
    Private cutVolume As Double
    Private fillVolume As Double

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub comboTinVol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
    End Sub

    Private Sub PromptFileName(ByRef ename As String)
    End Sub

    ''' <summary>
    ''' settings is a structure passed ByRef, so any change made here reaches the caller's copy.
    ''' </summary>
    Public Sub ConfigureProgress(ByRef settings As SurfaceData.VolumeSettings, ByRef pblevel2 As ProgressBar)
    End Sub

    Private Sub CollectElevation(ByRef sample As SurfaceData.SamplePoint, ByRef pointElev() As Double, ByRef num1 As Integer)
    End Sub

    Public Sub AddSample(ByRef sample As SurfaceData.SamplePoint)
    End Sub

    ''' <summary>
    ''' Callers get Nothing back from this function, so check the result before using it.
    ''' </summary>
    Public Function CreateResult(ByRef sample As SurfaceData.SamplePoint, ByRef settings As SurfaceData.VolumeSettings) As Object
        Return Nothing
    End Function

    Private Sub SavePoint(ByRef ePoint As SurfaceData.SamplePoint, ByRef eFlag As Short)
    End Sub

    ''' <summary>
    ''' Returns 0 for any input, so a caller that divides by this distance must guard against zero.
    ''' </summary>
    Private Function PointDistance(ByRef vStart() As Double, ByRef vEnd() As Double) As Double

        Return 0

    End Function

    ''' <summary>
    ''' pntArr, pointElevation and newCount are ByRef so updates, including a resized array, reach
    ''' the caller; exisNum is ByVal.
    ''' </summary>
    Private Sub ProcessSurfaces(ByRef pntArr() As SurfaceData.SamplePoint, ByVal exisNum As Integer, ByRef pointElevation() As Double, ByRef newCount As Integer, ByVal Surface1 As Autodesk.Civil.DatabaseServices.Surface, ByVal Surface2 As Autodesk.Civil.DatabaseServices.Surface, ByRef settings As SurfaceData.VolumeSettings)
    End Sub

    Private Sub ProcessSamples(ByRef pntArr() As SurfaceData.SamplePoint, ByVal exisNum As Integer, ByRef settings As SurfaceData.VolumeSettings)
    End Sub

    Private Sub SortElevations(ByRef pointElev() As Double, ByRef num1 As Integer, ByRef settings As SurfaceData.VolumeSettings)
    End Sub
End Class
End Namespace
