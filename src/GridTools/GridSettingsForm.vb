Option Compare Text
Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.DatabaseServices

Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports C3D = Autodesk.Civil.DatabaseServices
Imports TalbeTia.RDVC3DILTools

Namespace GridTools
Partial Friend Class GridSettingsForm
	Inherits System.Windows.Forms.Form

	Private Structure GridPoint
		Dim Position As Point3d
		Dim IsSelected As Boolean
		Dim Row As Integer
		Dim Column As Integer
		Dim Spacing As Double
		Dim Offset As Double
		Dim Text As String
	End Structure
	Private Structure LabelRecord
		Dim IsVisible As Boolean
		Dim Index As Integer
		Dim Name As String
		Dim Level As Integer
		Dim Origin As Point3d
		Dim Height As Double
		Dim Width As Double
		Dim Rotation As Double
	End Structure

	Private isLoaded As Boolean
	Private isModified As Boolean
	Private isPicking As Boolean

	''' <summary>
	''' The kind of volume surface the list offers.
	''' </summary>
	Friend VolumeType As Type = GetType(C3D.TinVolumeSurface)

	Private Function SelectedSurface() As C3D.Surface
		' The match uses VB's `=` on strings, so under Option Compare Text the surface name
		' matches the combo text regardless of case. When no name matches, the result is Nothing,
		' which cmdOK_Click checks for.
		Return TinVolume.TinVolumeForm.SurfacesOf(VolumeType).FirstOrDefault(Function(s) s.Name = comboTinVol.Text)
	End Function

	Private Function GridBase() As Point3d
		' Val reads only the leading number in each box, so a blank or non-numeric box gives 0.
		' The base point always lies at Z 0.
		Return New Point3d(Val(txtXbase.Text), Val(txtYbase.Text), 0)
	End Function

	Private Sub GridSettingsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		comboTinVol.Items.AddRange(TinVolume.TinVolumeForm.SurfacesOf(VolumeType).Select(Function(s) s.Name).ToArray())
		' Setting SelectedIndex raises comboTinVol_SelectedIndexChanged, so the first surface's
		' volumes are shown as soon as the form loads.
		If comboTinVol.Items.Count > 0 Then comboTinVol.SelectedIndex = 0
	End Sub

	Private Sub comboTinVol_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboTinVol.SelectedIndexChanged
		TinVolume.TinVolumeForm.ShowVolumes(SelectedSurface(), lblBase, lblComp, StatList)
	End Sub

	Private Sub cmdPickBase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPickBase.Click
		Dim res As PromptPointResult = ActiveEditor.GetPoint(vbLf & "Grid base point:")
		If res.Status <> PromptStatus.OK Then Exit Sub
		' Conversion.Str puts a leading space before non-negative numbers, hence the Trim. It
		' writes a period as the decimal point, which Val reads back unchanged.
		txtXbase.Text = Conversion.Str(res.Value.X).Trim()
		txtYbase.Text = Conversion.Str(res.Value.Y).Trim()
	End Sub

	''' <summary>
	''' The angle from the base point to a picked point, in degrees.
	''' </summary>
	Private Sub cmdPickAngle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPickAngle.Click
		Dim opt As New PromptPointOptions(vbLf & "Point in the grid's X direction:")
		opt.UseBasePoint = True
		' The rubber band starts from whatever base point the text boxes hold now, so the base
		' should be set before this pick.
		opt.BasePoint = GridBase()
		Dim res As PromptPointResult = ActiveEditor.GetPoint(opt)
		If res.Status <> PromptStatus.OK Then Exit Sub
		' Atan2 gives the full -180 to 180 degree range. For example, a base at (0,0) and a pick
		' at (1,1) give 45, and a pick at (-1,0) gives 180.
		txtAng.Text = Conversion.Str(Math.Round(Math.Atan2(res.Value.Y - opt.BasePoint.Y, res.Value.X - opt.BasePoint.X) * 180 / Math.PI, 6)).Trim()
	End Sub

	''' <summary>
	''' The grid's base point, then its X and Y steps.
	''' </summary>
	Private Sub cmdPickGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPickGrid.Click
		' The picks run in order: base point, then X step, then Y step. Cancelling a step prompt
		' leaves the remaining step boxes as they were.
		cmdPickBase_Click(sender, e)
		For Each box In {TextStepX, TextStepY}
			Dim opt As New PromptDistanceOptions(vbLf & If(box Is TextStepX, "Grid step X:", "Grid step Y:"))
			' Steps must be positive so the node loops in cmdOK_Click can divide by them.
			opt.AllowZero = False
			opt.AllowNegative = False
			Dim res As PromptDoubleResult = ActiveEditor.GetDistance(opt)
			If res.Status <> PromptStatus.OK Then Exit Sub
			box.Text = Conversion.Str(res.Value).Trim()
		Next
	End Sub

	''' <summary>
	''' Writes at each grid node on the volume surface its design (comparison), existing (base) and
	''' difference values as ticked, on the point layer.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
		Me.Hide()
		Dim vol As C3D.Surface = SelectedSurface()
		Dim sx As Double = Val(TextStepX.Text), sy As Double = Val(TextStepY.Text)
		If vol Is Nothing OrElse sx <= 0 OrElse sy <= 0 Then
			ActiveEditor.WriteMessage(vbLf & "No volume surface or grid step given." & vbLf)
			Exit Sub
		End If
		Dim p As C3D.VolumeSurfaceProperties = CType(vol, C3D.IVolumeSurface).GetVolumeProperties()
		Dim des As C3D.Surface = p.ComparisonSurface.GetObject(OpenMode.ForRead)
		Dim eg As C3D.TinSurface = p.BaseSurface.GetObject(OpenMode.ForRead)
		Dim a As Double = Val(txtAng.Text) * Math.PI / 180, org As Point3d = GridBase()
		' ux and uy are the grid's unit axes, a quarter turn apart. Nodes are org plus whole
		' multiples of sx along ux and sy along uy.
		Dim ux As New Vector3d(Math.Cos(a), Math.Sin(a), 0), uy As New Vector3d(-Math.Sin(a), Math.Cos(a), 0)
		' The nodes over the base surface; those off the volume surface are left out.
		Dim pts = eg.Vertices.Select(Function(v) v.Location - org).ToList()
		' u and w are each base-surface vertex's position measured in grid steps.
		Dim u = pts.Select(Function(v) v.DotProduct(ux) / sx).ToList(), w = pts.Select(Function(v) v.DotProduct(uy) / sy).ToList()
		Dim layer As String = EnsureLayer(txtLayer.Text), count As Integer
		' The node range spans every base vertex. For example, with sx 10 and vertices at 3 to 47
		' along ux, u runs 0.3 to 4.7 and i runs 1 to 4. The 0.000001 margin keeps a vertex that
		' lies on a grid line within the range despite rounding.
		For i = Math.Ceiling(u.Min() - 0.000001) To Math.Floor(u.Max() + 0.000001)
			For j = Math.Ceiling(w.Min() - 0.000001) To Math.Floor(w.Max() + 0.000001)
				Dim node As Point3d = org + ux * (i * sx) + uy * (j * sy)
				Dim diff As Double
				Try
					' The volume surface's elevation is the design-minus-existing difference. A
					' node where it has no elevation throws, so that node is skipped and not
					' counted.
					diff = vol.FindElevationAtXY(node.X, node.Y)
				Catch ex As Autodesk.Civil.PointNotOnEntityException
					Continue For
				End Try
				Dim values As New List(Of String)
				' Values are added design, then existing, then difference, so the ticked ones
				' appear in that order from the top, each to two decimals.
				If chkDes.Checked Then values.Add(Format(des.FindElevationAtXY(node.X, node.Y), "0.00"))
				If chkExist.Checked Then values.Add(Format(eg.FindElevationAtXY(node.X, node.Y), "0.00"))
				If chkDiff.Checked Then values.Add(Format(diff, "0.00"))
				WriteValues(node, a, layer, values)
				count += 1
			Next
		Next
		ActiveEditor.WriteMessage(vbLf & count & " grid nodes annotated." & vbLf)
	End Sub

	''' <summary>
	''' Writes the values one under another from the point, turned by the angle (radians).
	''' </summary>
	Friend Shared Sub WriteValues(ByVal at As Point3d, ByVal angle As Double, ByVal layer As String, ByVal values As List(Of String))
		For k = 0 To values.Count - 1
			Dim txt As New DBText()
			' (sin, -cos) points along the grid's negative Y axis, so each line sits 1.5 text
			' heights below the one before. For example, at angle 0 with a height of 2.5, the
			' second line is 3.75 below the point.
			txt.Position = at + New Vector3d(Math.Sin(angle), -Math.Cos(angle), 0) * (k * 1.5 * txt.Height)
			txt.Rotation = angle
			txt.TextString = values(k)
			txt.Layer = layer
			AddToModelSpace(txt)
		Next
	End Sub
End Class
End Namespace
