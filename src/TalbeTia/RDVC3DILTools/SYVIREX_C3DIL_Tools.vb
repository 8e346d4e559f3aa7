Imports System

Imports System.Windows.Forms
Imports System.Drawing
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports AcAp = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.Geometry
Imports AcGeom = Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.Civil.DataShortcuts
Imports System.Windows

Namespace TalbeTia.RDVC3DILTools
 ''' <summary>
 ''' Implementing IExtensionApplication makes AutoCAD call Initialize when the assembly loads and
 ''' Terminate when it unloads. Each CommandMethod sub becomes a command that can be typed at the
 ''' command line.
 ''' </summary>
 Public Class SYVIREX_C3DIL_Tools
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication

#Region "Procedures"

    Private strCLFolder As String
    Private clScriptWritter As clWriteScriptFile
    Private lCounter1 As Long

    ''' <summary>
    ''' AutoCAD creates one instance of this class per document for instance command methods. The
    ''' fields above are therefore kept per drawing, while this Shared value is common to all open
    ''' drawings.
    ''' </summary>
    Private Shared UnitsScaleFactor As Double

    ''' <summary>
    ''' Runs once at load, before any command. It is empty, so commands cannot rely on setup done
    ''' here.
    ''' </summary>
    Public Sub Initialize() Implements IExtensionApplication.Initialize

    End Sub

    Public Sub Terminate() Implements IExtensionApplication.Terminate

    End Sub
#Region "Whrite text"

    <CommandMethod("SYVIREX_MScale")>
    Public Sub MetricScale()
        Dim ed As Editor = AcAp.DocumentManager.MdiActiveDocument.Editor
        Dim opt As New PromptIntegerOptions(vbLf & "Scale 1:")
        opt.AllowZero = False
        opt.AllowNegative = False
        Dim res As PromptIntegerResult = ed.GetInteger(opt)
        If res.Status <> PromptStatus.OK Then
            ed.WriteMessage(vbLf & "No scale given." & vbLf)
            Exit Sub
        End If

        UnitsScaleFactor = res.Value / 1000
        WriteScaleText()
    End Sub

    <CommandMethod("SYVIREX_MScale2")>
    Public Sub MetricScale2()
        If UnitsScaleFactor = 0 Then
            AcAp.DocumentManager.MdiActiveDocument.Editor.WriteMessage(vbLf & "No scale kept yet: run SYVIREX_MScale first." & vbLf)
            Exit Sub
        End If
        WriteScaleText()
    End Sub

    ''' <summary>
    ''' Writes "1:n" for the kept scale at a picked point, 2.5 drawing units high at 1:1000.
    ''' </summary>
    Private Sub WriteScaleText()
        Dim doc As Document = AcAp.DocumentManager.MdiActiveDocument
        Dim res As PromptPointResult = doc.Editor.GetPoint(vbLf & "Text position:")
        If res.Status <> PromptStatus.OK Then
            doc.Editor.WriteMessage(vbLf & "No point given." & vbLf)
            Exit Sub
        End If

        Dim txt As New DBText()
        txt.Position = res.Value
        txt.Height = 2.5 * UnitsScaleFactor
        txt.TextString = "1:" & Math.Round(UnitsScaleFactor * 1000)
        AddToModelSpace(txt)
    End Sub
#End Region

    <CommandMethod("SYVIREX_SurfFromdisReg")>
    Public Sub SurfFromdisReg()
        Dim frm As New frmSurfaceFromDISREG
        If AcAp.ShowModalDialog(frm) <> DialogResult.OK OrElse frm._tKey = "" Then
            ActiveEditor.WriteMessage(vbLf & "No surface built." & vbLf)
            Exit Sub
        End If
        Dim skipped(2) As Integer
        Dim regs As List(Of SurveyPoint) = If(frm.txtRegFile.Text = "", New List(Of SurveyPoint), ReadReg(frm.txtRegFile.Text, skipped(0)))
        Dim lines As List(Of SurveyLine) = If(frm.txtDisFile.Text = "", New List(Of SurveyLine), ReadDis(frm.txtDisFile.Text, skipped(1)))
        Dim bounds As List(Of SurveyLine) = If(frm.txtBouFile.Text = "", New List(Of SurveyLine), ReadDis(frm.txtBouFile.Text, skipped(2)))
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim surf As Autodesk.Civil.DatabaseServices.TinSurface = tr.GetObject(Autodesk.Civil.DatabaseServices.TinSurface.Create(ActiveDatabase, frm._tKey), OpenMode.ForWrite)
            surf.BuildOptions.UseMaximumTriangleLength = frm.chkMaxTriang.Checked AndAlso Val(frm.txtMaxTriang.Text) > 0
            surf.BuildOptions.MaximumTriangleLength = Val(frm.txtMaxTriang.Text)
            If regs.Count > 0 Then surf.AddVertices(New Point3dCollection(regs.Select(Function(p) p.Location).ToArray()))
            ' The DIS lines and BOU boundaries become 3D polylines that stay in the drawing.
            If lines.Count > 0 Then surf.BreaklinesDefinition.AddStandardBreaklines(New ObjectIdCollection(AddToModelSpace(lines.Select(Function(l) New Polyline3d(Poly3dType.SimplePoly, l.Vertices, False)).ToArray())), 1, 0, 0, 0)
            If bounds.Count > 0 Then surf.BoundariesDefinition.AddBoundaries(New ObjectIdCollection(AddToModelSpace(bounds.Select(Function(l) New Polyline3d(Poly3dType.SimplePoly, l.Vertices, True)).ToArray())), 1, Autodesk.Civil.SurfaceBoundaryType.Outer, False)
            Dim xs = surf.Vertices.Select(Function(v) v.Location.X).ToList(), ys = surf.Vertices.Select(Function(v) v.Location.Y).ToList()
            If frm.chkZoom.Checked AndAlso xs.Count > 0 Then
                Dim view As ViewTableRecord = ActiveEditor.GetCurrentView()
                view.CenterPoint = New Point2d((xs.Min() + xs.Max()) / 2, (ys.Min() + ys.Max()) / 2)
                view.Width = xs.Max() - xs.Min()
                view.Height = ys.Max() - ys.Min()
                ActiveEditor.SetCurrentView(view)
            End If
            ActiveEditor.WriteMessage(vbLf & "Surface " & surf.Name & ": " & surf.GetTriangles(False).Count & " triangles; " & skipped.Sum() & " file lines skipped." & vbLf)
            tr.Commit()
        End Using
    End Sub

    <CommandMethod("SYVIREX_ImportDisReg")>
    Public Sub ImportDisReg()
    End Sub

    ''' <summary>
    ''' Both attributes register names for the same sub. Renaming either one changes what users and
    ''' scripts must type.
    ''' </summary>
    <CommandMethod("C3DILEXPORTREGDIS"), CommandMethod("SYVIREX_EXPORTREGDIS")>
    Public Sub C3DILEXPORTREGDIS()

    End Sub
    <CommandMethod("MAKEDIS")>
    Public Sub C3DILMAKEDIS()

    End Sub
    <CommandMethod("SYVIREX_Surface2Dis")>
    Public Sub Surface2Dis()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        Dim fileName As String = AskFileName("DIS file", "DIS files (*.dis)|*.dis", surf.Name & ".dis", 2)
        If fileName = "" Then Exit Sub
        Dim rows As New List(Of String)
        For Each t In surf.GetTriangles(False)
            For Each v In {t.Vertex1, t.Vertex2, t.Vertex3}
                rows.Add(DisRow(CStr(rows.Count \ 3 + 1), v.Location))
            Next
        Next
        IO.File.WriteAllLines(fileName, rows)
        ActiveEditor.WriteMessage(vbLf & rows.Count \ 3 & " triangles written to " & fileName & vbLf)
    End Sub

    <CommandMethod("SYVIREX_SurfaceBou")>
    Public Sub SurfaceBou()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        Dim fileName As String = AskFileName("BOU file", "BOU files (*.bou)|*.bou", surf.Name & ".bou", 2)
        If fileName = "" Then Exit Sub
        Dim rows As New List(Of String), n As Integer
        For Each id As ObjectId In surf.ExtractBorder(Autodesk.Civil.SurfaceExtractionSettingsType.Model)
            n += 1
            Dim border As Polyline3d = id.GetObject(OpenMode.ForRead)
            For i = 0 To CInt(border.EndParam) - 1
                rows.Add(DisRow(CStr(n), border.GetPointAtParameter(i)))
            Next
        Next
        IO.File.WriteAllLines(fileName, rows)
        ActiveEditor.WriteMessage(vbLf & n & " border(s) written to " & fileName & vbLf)
    End Sub
    <CommandMethod("SYVIREX_SurfacePointsAnnotation1")>
    Public Sub SurfacePointsAnnotation1()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        Dim opt As New PromptDoubleOptions(vbLf & "Text height:")
        opt.AllowZero = False
        opt.AllowNegative = False
        Dim res As PromptDoubleResult = ActiveEditor.GetDouble(opt)
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "No text height given." & vbLf)
            Exit Sub
        End If
        Dim texts As New List(Of Entity)
        For Each v In surf.Vertices
            texts.Add(New DBText With {.Position = v.Location, .Height = res.Value, .TextString = v.Location.Z.ToString("0.00", Globalization.CultureInfo.InvariantCulture)})
        Next
        AddToModelSpace(texts.ToArray())
        ActiveEditor.WriteMessage(vbLf & texts.Count & " elevations written." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_PGroup2REG")>
    Public Sub PGroup2REG()

    End Sub

    <CommandMethod("C3DILPointsByAOE")>
    Public Sub PointsByAoe()

    End Sub

    ''' <summary>
    ''' PRBA is a short alias for the longer command name and runs the same code.
    ''' </summary>
    <CommandMethod("C3DILReportPointsByAlingment"), CommandMethod("PRBA")>
    Public Sub C3DILPoRrep_LS_Offs()

    End Sub


    <CommandMethod("C3DILPointsVSSurfaceCompare")>
    Public Sub PointAndSurfaceElevation()

    End Sub

    <CommandMethod("C3DILRotatePointsByObjects")>
    Public Sub RotatePointsByObjects()
    End Sub

    <CommandMethod("C3DILRotatePointsByAlignment")>
    Public Sub RotatePointsByAlignment()

    End Sub

    <CommandMethod("SYVIREX_ConvertAxis")>
    Public Sub ConvertAxis()



    End Sub


    <CommandMethod("SYVIREX_CLElev")>
    Public Sub CLElev()
    End Sub

    <CommandMethod("SYVIREX_FastProfiles")>
    Public Sub FastProfiles()
    End Sub
    <CommandMethod("SYVIREX_PLine2Plof")>
    Public Sub PLine2Plof()
    End Sub
    <CommandMethod("SYVIREX_SYVIREXJunctions")>
    Public Sub SYVIREXJunctions()
    End Sub

    <CommandMethod("SYVIREX_RoadElevations")>
    Public Sub RoadElevations()
    End Sub

    ''' <summary>
    ''' UsePickSet lets the command use objects the user selected before starting it.
    ''' </summary>
    <CommandMethod("SYVIREX_CrossSectionLabels", CommandFlags.UsePickSet)>
    Public Sub CrossSectionLabels()
    End Sub

    <CommandMethod("SYVIREX_Objects2Sections")>
    Public Sub Objects2Sections()
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_on")>
    Public Sub SubAssemblieFillShow_On()




    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_off")>
    Public Sub SubAssemblieFillShow_off()

    End Sub


    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_on")>
    Public Sub SubAssemblieMarkerShow_On()

    End Sub

    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_off")>
    Public Sub SubAssemblieMarkerShow_off()

        ' A new instance is created on every run, so nothing set here carries over to the next
        ' run.
        Dim cls1_SubAssemblieVisibility As New cls1_SubAssemblieVisibility
        cls1_SubAssemblieVisibility.SetVisibility = False
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieLinks_bylayer")>
    Public Sub SubAssemblieLinks_bylayer()
    End Sub

    ''' <summary>
    ''' Two command names map to one sub. Keep both so existing scripts keep working.
    ''' </summary>
    <CommandMethod("SYVIREX_TINVolumeGridAnnon"), CommandMethod("SYVIREX_CompVolGridAnnot")>
    Public Sub CompVolGridAnnot()
    End Sub
    <CommandMethod("SYVIREX_CompVolAnnot"), CommandMethod("SYVIREX_TINVolumeTriangAnnon")>
    Public Sub CompVolAnnot()
    End Sub
    <CommandMethod("SYVIREX_GRIDVolumeGridAnnon"), CommandMethod("SYVIREX_GridAnnot")>
    Public Sub GridVolumeSurfaceAnnot()
    End Sub

    <CommandMethod("SYVIREX_ViewGridAnnot")>
    Public Sub ViewportCoordinatesGrid()
        Dim cls1_ViewportCoordinatesGrid As New cls1_ViewportCoordinatesGrid()

    End Sub

#End Region



End Class
End Namespace
