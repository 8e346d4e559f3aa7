Option Compare Text
Option Strict On
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports SurfaceModels
Imports Autodesk.Civil.ApplicationServices
Imports C3D = Autodesk.Civil.DatabaseServices
Imports TalbeTia.RDVC3DILTools

Namespace TinVolume
''' <summary>
''' Dialog that compares two surfaces and keeps the run flags and the separate cut and fill totals
''' across its event handlers.
''' </summary>
Friend Class TinVolumeForm
    ''' <summary>
    ''' Set at the start of cmdOK_Click and cleared after its last drawing step.
    ''' </summary>
    Private isBusy As Boolean
    ''' <summary>
    ''' Set only by cmdCancel_Click before the dialog hides.
    ''' </summary>
    Private isCancelled As Boolean
    Private cutVolume As Double
    Private fillVolume As Double

    ''' <summary>
    ''' The drawing's surfaces of the given kind.
    ''' </summary>
    Friend Shared Function SurfacesOf(ByVal kind As Type) As List(Of C3D.Surface)
        Dim r As New List(Of C3D.Surface)
        ' ObjectId.GetObject uses the database's top transaction, so a transaction must already be
        ' open when this runs.
        For Each id As ObjectId In CivilApplication.ActiveDocument.GetSurfaceIds()
            Dim s As DBObject = id.GetObject(OpenMode.ForRead)
            ' IsInstanceOfType also matches subclasses, so passing the base C3D.Surface type
            ' returns every surface.
            If kind.IsInstanceOfType(s) Then r.Add(CType(s, C3D.Surface))
        Next
        Return r
    End Function

    ''' <summary>
    ''' Shows the base and comparison surfaces and the cut, fill and net volumes of a volume surface.
    ''' </summary>
    Friend Shared Sub ShowVolumes(ByVal vol As C3D.IVolumeSurface, ByVal lblBase As Label, ByVal lblComp As Label, ByVal StatList As ListBox)
        Dim p As C3D.VolumeSurfaceProperties = vol.GetVolumeProperties()
        lblBase.Text = CType(p.BaseSurface.GetObject(OpenMode.ForRead), C3D.Surface).Name
        lblComp.Text = CType(p.ComparisonSurface.GetObject(OpenMode.ForRead), C3D.Surface).Name
        StatList.Items.Clear()
        ' Unadjusted volumes are shown to three decimals, e.g. 12.3456 becomes "Cut: 12.346".
        StatList.Items.Add("Cut: " & Format(p.UnadjustedCutVolume, "0.000"))
        StatList.Items.Add("Fill: " & Format(p.UnadjustedFillVolume, "0.000"))
        StatList.Items.Add("Net: " & Format(p.UnadjustedNetVolume, "0.000"))
    End Sub

    Private Function SelectedSurface() As C3D.TinVolumeSurface
        ' Option Compare Text makes this name match case-insensitive. With duplicate names the
        ' first surface wins, and with no match the result is Nothing.
        Return CType(SurfacesOf(GetType(C3D.TinVolumeSurface)).FirstOrDefault(Function(s) s.Name = comboTinVol.Text), C3D.TinVolumeSurface)
    End Function

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        comboTinVol.Items.AddRange(SurfacesOf(GetType(C3D.TinVolumeSurface)).Select(Function(s) s.Name).ToArray())
        ' Setting the index raises SelectedIndexChanged, which fills the labels and volume list
        ' for the first surface.
        If comboTinVol.Items.Count > 0 Then comboTinVol.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Draws the triangles of the volume surface and writes the depth at each centroid; with Points
    ''' ticked, also a point and its depth at each vertex.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Dim vol As C3D.TinVolumeSurface = SelectedSurface()
        If vol Is Nothing Then
            ActiveEditor.WriteMessage(vbLf & "No TIN volume surface chosen." & vbLf)
            Me.Hide()
            Exit Sub
        End If
        isBusy = True
        ' Starts as a default structure; ConfigureProgress fills the fields that the later steps
        ' read.
        Dim settings As SurfaceData.VolumeSettings
        ConfigureProgress(settings, pb1)
        ' Clears the triangle layer and the point layer before drawing, so a repeated run does not
        ' stack new output on top of old.
        If chkErase.Checked Then EraseLayers(settings.LayerName, txtPoLayer.Text)
        Dim p As C3D.VolumeSurfaceProperties = vol.GetVolumeProperties()
        Dim tris As C3D.TinSurfaceTriangleCollection = vol.GetTriangles(False)
        ' One sample per triangle. With no triangles the bound is -1, which gives an empty array.
        Dim pntArr(tris.Count - 1) As SurfaceData.SamplePoint
        For i = 0 To tris.Count - 1
            Dim v() As Point3d = {tris(i).Vertex1.Location, tris(i).Vertex2.Location, tris(i).Vertex3.Location}
            ' The centroid is the mean of the three vertices, e.g. X values 0, 3 and 6 give 3.
            pntArr(i).X = v.Average(Function(q) q.X)
            pntArr(i).Y = v.Average(Function(q) q.Y)
            ' Val reads the leading number of the text, so "2.5m" gives 2.5 and non-numeric text
            ' gives 0.
            pntArr(i).Height = Val(txtTH.Text)
            pntArr(i).Index = i
            If settings.UseTriangles Then
                Dim pl As New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection(v), True)
                pl.Layer = settings.LayerName
                AddToModelSpace(pl)
            End If
        Next
        Dim pointElevation() As Double = Nothing
        Dim newCount As Integer
        ' Drops centroids that lie off either surface and compacts pntArr in place; newCount is
        ' how many remain for ProcessSamples.
        ProcessSurfaces(pntArr, pntArr.Length, pointElevation, newCount, CType(p.BaseSurface.GetObject(OpenMode.ForRead), C3D.Surface), CType(p.ComparisonSurface.GetObject(OpenMode.ForRead), C3D.Surface), settings)
        ProcessSamples(pntArr, newCount, settings)
        If chkTinPoints.Checked Then
            ' Vertex points and their text go on the point layer instead of the triangle layer.
            settings.LayerName = EnsureLayer(txtPoLayer.Text)
            Dim verts As C3D.TinSurfaceVertexCollection = vol.Vertices
            Dim pts(verts.Count - 1) As SurfaceData.SamplePoint
            For i = 0 To verts.Count - 1
                pts(i).X = verts(i).Location.X
                pts(i).Y = verts(i).Location.Y
                ' Depth takes the vertex Z directly, with no lookup on the base and comparison
                ' surfaces.
                pts(i).Depth = verts(i).Location.Z
                pts(i).Height = Val(txtPH.Text)
                ' Adds a DBPoint at (X, Y, Depth) and records flag 1 in pts(i) through the ByRef
                ' argument.
                SavePoint(pts(i), 1)
            Next
            ProcessSamples(pts, pts.Length, settings)
        End If
        isBusy = False
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        isCancelled = True
        Me.Hide()
    End Sub

    Private Sub comboTinVol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboTinVol.SelectedIndexChanged
        ShowVolumes(SelectedSurface(), lblBase, lblComp, StatList)
    End Sub

    ''' <summary>
    ''' Erases what model space holds on the given layers.
    ''' </summary>
    Private Sub EraseLayers(ByVal ParamArray layers() As String)
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim bt As BlockTable = CType(tr.GetObject(ActiveDatabase.BlockTableId, OpenMode.ForRead), BlockTable)
            For Each id As ObjectId In CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                Dim ent As Entity = CType(tr.GetObject(id, OpenMode.ForWrite), Entity)
                ' Enumerable.Contains uses the default string comparer, so layer names must match
                ' with exact case; Option Compare Text does not apply here.
                If layers.Contains(ent.Layer) Then ent.Erase()
            Next
            tr.Commit()
        End Using
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
    End Sub

    Private Sub PromptFileName(ByRef ename As String)
    End Sub

    Public Sub ConfigureProgress(ByRef settings As SurfaceData.VolumeSettings, ByRef progressBar As ProgressBar)
        settings.SurfaceName = comboTinVol.Text
        settings.LayerName = EnsureLayer(txtTriLayer.Text)
        ' CreateResult puts this prefix only on positive depths.
        settings.PrefixText = If(chkPrefix.Checked, "+", "")
        settings.UseTriangles = chkTraing2dwg.Checked
        ' ProcessSamples later resets the bar's maximum and steps it once per text.
        progressBar.Value = 0
    End Sub

    Private Sub CollectElevation(ByRef sample As SurfaceData.SamplePoint, ByRef pointElev() As Double, ByRef num1 As Integer)
    End Sub

    Public Sub AddSample(ByRef sample As SurfaceData.SamplePoint)
    End Sub

    ''' <summary>
    ''' The depth text of a sample, on the settings' layer, its height the sample's.
    ''' </summary>
    Public Function CreateResult(ByRef sample As SurfaceData.SamplePoint, ByRef settings As SurfaceData.VolumeSettings) As Object
        Dim txt As New DBText()
        ' Text sits at the depth as its Z, not at either surface's elevation.
        txt.Position = New Point3d(sample.X, sample.Y, sample.Depth)
        txt.Height = sample.Height
        ' With the prefix on, depth 1.234 gives "+1.23", -0.5 gives "-0.50" and 0 gives "0.00"
        ' without a sign.
        txt.TextString = If(sample.Depth > 0, settings.PrefixText, "") & Format(sample.Depth, "0.00")
        txt.Layer = settings.LayerName
        Return txt
    End Function

    Private Sub SavePoint(ByRef ePoint As SurfaceData.SamplePoint, ByRef eFlag As Short)
        ' ePoint is ByRef, so the caller's sample keeps the flag.
        ePoint.Flags = eFlag
        Dim pt As New DBPoint(New Point3d(ePoint.X, ePoint.Y, ePoint.Depth))
        pt.Layer = EnsureLayer(txtPoLayer.Text)
        AddToModelSpace(pt)
    End Sub

    ''' <summary>
    ''' Returns 0 for any input, so a caller that divides by this distance must guard against zero.
    ''' </summary>
    Private Function PointDistance(ByRef vStart() As Double, ByRef vEnd() As Double) As Double

        Return 0

    End Function

    Private Sub ProcessSurfaces(ByRef pntArr() As SurfaceData.SamplePoint, ByVal count As Integer, ByRef pointElevation() As Double, ByRef newCount As Integer, ByVal baseSurface As Autodesk.Civil.DatabaseServices.Surface, ByVal comparisonSurface As Autodesk.Civil.DatabaseServices.Surface, ByRef settings As SurfaceData.VolumeSettings)
        ' A sample off either surface is dropped.
        ReDim pointElevation(count - 1)
        ' Kept samples are copied down to slot newCount; because newCount never exceeds i, no
        ' unread sample is overwritten. If sample 1 of 3 is off a surface, sample 2 moves to slot
        ' 1 and newCount ends at 2.
        newCount = 0
        For i = 0 To count - 1
            Try
                pntArr(i).Elevation = baseSurface.FindElevationAtXY(pntArr(i).X, pntArr(i).Y)
                pntArr(i).Z = comparisonSurface.FindElevationAtXY(pntArr(i).X, pntArr(i).Y)
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                Continue For
            End Try
            ' Depth is positive where the comparison surface is above the base, e.g. base 100 and
            ' comparison 101.5 give 1.5.
            pntArr(i).Depth = pntArr(i).Z - pntArr(i).Elevation
            pntArr(newCount) = pntArr(i)
            pointElevation(newCount) = pntArr(i).Depth
            newCount += 1
        Next
        ' Both arrays are trimmed to the kept count, and the caller's arrays are replaced because
        ' they are ByRef. If no sample is kept, the bound -1 leaves empty arrays.
        ReDim Preserve pntArr(newCount - 1)
        ReDim Preserve pointElevation(newCount - 1)
    End Sub

    Private Sub ProcessSamples(ByRef pntArr() As SurfaceData.SamplePoint, ByVal count As Integer, ByRef settings As SurfaceData.VolumeSettings)
        ' The bar runs from 0 to count, so it is full once each of the count texts has been added.
        pb1.Maximum = count
        pb1.Value = 0
        For i = 0 To count - 1
            ' CreateResult returns Object, so it is cast back to Entity before being added to
            ' model space.
            AddToModelSpace(CType(CreateResult(pntArr(i), settings), Entity))
            pb1.Value = i + 1
        Next
    End Sub

    Private Sub SortElevations(ByRef pointElev() As Double, ByRef num1 As Integer, ByRef settings As SurfaceData.VolumeSettings)
    End Sub
End Class
End Namespace
