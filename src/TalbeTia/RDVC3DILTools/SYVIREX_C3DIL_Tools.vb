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
    End Sub

    <CommandMethod("SYVIREX_SurfaceBou")>
    Public Sub SurfaceBou()

    End Sub
    <CommandMethod("SYVIREX_SurfacePointsAnnotation1")>
    Public Sub SurfacePointsAnnotation1()

    End Sub

    <CommandMethod("SYVIREX_PGroup2REG")>
    Public Sub PGroup2REG()

    End Sub

    <CommandMethod("C3DILPointsByAOE")>
    Public Sub PointsByAoe()
        AcAp.ShowModalDialog(New frmPointsByAlignmentStaOffset)
    End Sub

    ''' <summary>
    ''' PRBA is a short alias for the longer command name and runs the same code.
    ''' </summary>
    <CommandMethod("C3DILReportPointsByAlingment"), CommandMethod("PRBA")>
    Public Sub C3DILPoRrep_LS_Offs()
        Dim al = PickObject(Of Autodesk.Civil.DatabaseServices.Alignment)("Select alignment:")
        If al Is Nothing Then Exit Sub
        Dim ids = SelectObjects("Select Civil 3D points:", "AECC_COGO_POINT")
        If ids.Length = 0 Then Exit Sub
        Dim fileName = AskFileName("Report file", "Text files (*.txt)|*.txt", al.Name & ".txt", 2)
        If fileName = "" Then Exit Sub

        Dim entries As New List(Of SortByLSOffs)
        Dim offLines As New List(Of String)
        For Each id In ids
            Dim p As Autodesk.Civil.DatabaseServices.CogoPoint = id.GetObject(OpenMode.ForRead)
            Dim pName = If(p.PointName <> "", p.PointName, CStr(p.PointNumber))
            Dim sta, off As Double
            Try
                al.StationOffset(p.Easting, p.Northing, sta, off)
                entries.Add(New SortByLSOffs With {.LSOffs = String.Join("|", pName, MessageFormatting.FormatMessage(0, "|", p.Easting, p.Northing, sta, off))})
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                offLines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, "off the alignment"))
            End Try
        Next
        entries.Sort()
        Dim lines As New List(Of String) From {MessageFormatting.FormatMessage(12, " ", "Point", "Easting", "Northing", "Station", "Offset")}
        lines.AddRange(entries.Select(Function(x) MessageFormatting.FormatMessage(12, " ", x.LSOffs.Split("|"c))))
        lines.AddRange(offLines)
        IO.File.WriteAllLines(fileName, lines)
        ActiveEditor.WriteMessage(vbLf & String.Join(vbLf, lines) & vbLf & "Report written to " & fileName & vbLf)
    End Sub


    <CommandMethod("C3DILPointsVSSurfaceCompare")>
    Public Sub PointAndSurfaceElevation()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.Surface)("Select surface:")
        If surf Is Nothing Then Exit Sub
        Dim ids = SelectObjects("Select Civil 3D points:", "AECC_COGO_POINT")
        If ids.Length = 0 Then Exit Sub
        Dim fileName = AskFileName("Report file", "Text files (*.txt)|*.txt", surf.Name & ".txt", 2)
        If fileName = "" Then Exit Sub

        Dim diffs As New List(Of Double)
        Dim lines As New List(Of String) From {MessageFormatting.FormatMessage(12, " ", "Point", "Easting", "Northing", "Point elev", "Surface", "Difference")}
        For Each id In ids
            Dim p As Autodesk.Civil.DatabaseServices.CogoPoint = id.GetObject(OpenMode.ForRead)
            Dim pName = If(p.PointName <> "", p.PointName, CStr(p.PointNumber))
            Try
                Dim z = surf.FindElevationAtXY(p.Easting, p.Northing)
                diffs.Add(p.Elevation - z)
                lines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, p.Elevation, z, p.Elevation - z))
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                lines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, p.Elevation, "off the surface"))
            End Try
        Next
        If diffs.Count > 0 Then lines.Add(MessageFormatting.FormatMessage(0, " ", "Largest difference", diffs.Max(), "smallest", diffs.Min(), "mean", diffs.Average()))
        IO.File.WriteAllLines(fileName, lines)
        ActiveEditor.WriteMessage(vbLf & String.Join(vbLf, lines) & vbLf & "Report written to " & fileName & vbLf)
    End Sub

    <CommandMethod("C3DILRotatePointsByObjects")>
    Public Sub RotatePointsByObjects()
        Dim ids = SelectObjects("Select lines, arcs or polylines:", "LINE,ARC,LWPOLYLINE,POLYLINE")
        If ids.Length = 0 Then Exit Sub
        Dim civ = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Dim frm As New frmRotatePointsByObjects
        For Each gid In civ.PointGroups
            frm.comboPointGroups.Items.Add(CType(gid.GetObject(OpenMode.ForRead), Autodesk.Civil.DatabaseServices.PointGroup).Name)
        Next
        If AcAp.ShowModalDialog(frm) <> DialogResult.OK OrElse Not civ.PointGroups.Contains(frm.comboPointGroups.Text) Then
            ActiveEditor.WriteMessage(vbLf & "No point group chosen." & vbLf)
            Exit Sub
        End If
        Dim n As Integer = 0
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim g As Autodesk.Civil.DatabaseServices.PointGroup = tr.GetObject(civ.PointGroups(frm.comboPointGroups.Text), OpenMode.ForRead)
            For Each pn As UInteger In g.GetPointNumbers()
                Dim p As Autodesk.Civil.DatabaseServices.CogoPoint = tr.GetObject(civ.CogoPoints.GetPointByPointNumber(pn), OpenMode.ForWrite)
                If frm.setPropertyPoints(tr, p, ids) Then n += 1
            Next
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & n & " points turned." & vbLf)
    End Sub

    <CommandMethod("C3DILRotatePointsByAlignment")>
    Public Sub RotatePointsByAlignment()
        Dim civ = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Dim frm As New frmRotatePointsbyAlignment
        For Each aid In civ.GetAlignmentIds()
            frm.ComboAlign.Items.Add(CType(aid.GetObject(OpenMode.ForRead), Autodesk.Civil.DatabaseServices.Alignment).Name)
        Next
        For Each gid In civ.PointGroups
            frm.comboPointGroups.Items.Add(CType(gid.GetObject(OpenMode.ForRead), Autodesk.Civil.DatabaseServices.PointGroup).Name)
        Next
        Dim al = If(AcAp.ShowModalDialog(frm) = DialogResult.OK, LoadAlignment(frm.ComboAlign.Text), Nothing)
        If al Is Nothing OrElse Not civ.PointGroups.Contains(frm.comboPointGroups.Text) Then
            ActiveEditor.WriteMessage(vbLf & "No alignment or point group chosen." & vbLf)
            Exit Sub
        End If
        Dim n As Integer = 0, offCount As Integer = 0
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim g As Autodesk.Civil.DatabaseServices.PointGroup = tr.GetObject(civ.PointGroups(frm.comboPointGroups.Text), OpenMode.ForRead)
            For Each pn As UInteger In g.GetPointNumbers()
                Dim p As Autodesk.Civil.DatabaseServices.CogoPoint = tr.GetObject(civ.CogoPoints.GetPointByPointNumber(pn), OpenMode.ForWrite)
                Dim sta, off, east, north As Double
                Try
                    al.StationOffset(p.Easting, p.Northing, sta, off)
                Catch ex As Autodesk.Civil.PointNotOnEntityException
                    offCount += 1
                    Continue For
                End Try
                al.PointLocation(sta, 0, east, north)
                Dim q As New Point3d(east, north, 0)
                p.MarkerRotation = Utility.AngleFromXAxis(q, q + al.GetFirstDerivative(q))
                n += 1
            Next
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & n & " points turned, " & offCount & " off the alignment left as they were." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_ConvertAxis")>
    Public Sub ConvertAxis()
        Dim pl = PickObject(Of Polyline)("Select polyline:")
        If pl Is Nothing Then Exit Sub
        Dim res = ActiveEditor.GetString(New PromptStringOptions(vbLf & "Alignment name:") With {.AllowSpaces = True})
        If res.Status <> PromptStatus.OK OrElse res.StringResult = "" Then
            ActiveEditor.WriteMessage(vbLf & "No name given." & vbLf)
            Exit Sub
        End If
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim opt As New Autodesk.Civil.DatabaseServices.PolylineOptions With {.PlineId = pl.ObjectId}
            Autodesk.Civil.DatabaseServices.Alignment.Create(Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument, opt, res.StringResult, ObjectId.Null, pl.LayerId, ObjectId.Null, ObjectId.Null)
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & "Alignment " & res.StringResult & " made." & vbLf)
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
