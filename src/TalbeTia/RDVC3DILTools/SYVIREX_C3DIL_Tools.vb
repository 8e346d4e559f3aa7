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
Imports Autodesk.Civil.DatabaseServices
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

    ''' <summary>
    ''' Holds the script folder for SYVIREX_CLElev. It stays empty until a run of that command
    ''' finishes, and while it is empty the command asks for a folder.
    ''' </summary>
    Private strCLFolder As String
    ''' <summary>
    ''' Holds the writer for the script that SYVIREX_CLElev is building. Each run replaces it with a
    ''' new writer for that run's file.
    ''' </summary>
    Private clScriptWriter As clWriteScriptFile
    ''' <summary>
    ''' Counts the elevations written by the latest SYVIREX_CLElev run. It is reset to zero when the
    ''' run starts.
    ''' </summary>
    Private lTextCount As Long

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

    ''' <summary>
    ''' Empty, so nothing is released or saved when the add-in unloads.
    ''' </summary>
    Public Sub Terminate() Implements IExtensionApplication.Terminate

    End Sub
#Region "Write text"

    ''' <summary>
    ''' Asks for a scale denominator, stores it as a factor relative to 1:1000 and writes the label
    ''' at once. SYVIREX_MScale2 later reuses the stored factor without asking again.
    ''' </summary>
    <CommandMethod("SYVIREX_MScale")>
    Public Sub MetricScale()
        Dim ed As Editor = AcAp.DocumentManager.MdiActiveDocument.Editor
        Dim opt As New PromptIntegerOptions(vbLf & "Scale 1:")
        ' Zero and negative scales are refused at the prompt, so the stored factor is positive
        ' once this command has run.
        opt.AllowZero = False
        opt.AllowNegative = False
        Dim res As PromptIntegerResult = ed.GetInteger(opt)
        If res.Status <> PromptStatus.OK Then
            ed.WriteMessage(vbLf & "No scale given." & vbLf)
            Exit Sub
        End If

        ' Example: 500 / 1000 gives 0.5, so the text becomes 1.25 units high and reads "1:500".
        ' The / operator divides in floating point, so 1:333 stores 0.333.
        UnitsScaleFactor = res.Value / 1000
        WriteScaleText()
    End Sub

    <CommandMethod("SYVIREX_MScale2")>
    Public Sub MetricScale2()
        ' A Shared Double starts at zero, and the prompt above never stores zero. Zero here
        ' therefore means no scale has been entered since the add-in loaded.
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
        ' Height grows linearly with the factor: 2.5 at 1:1000 and 5 at 1:2000.
        txt.Height = 2.5 * UnitsScaleFactor
        ' Rounding turns the factor back into a whole denominator. A factor such as 0.333
        ' therefore prints as 333 even if the product is not exactly whole in floating point.
        txt.TextString = "1:" & Math.Round(UnitsScaleFactor * 1000)
        AddToModelSpace(txt)
    End Sub
#End Region

    <CommandMethod("SYVIREX_SurfFromdisReg")>
    Public Sub SurfFromdisReg()
        ' The surface name, file paths, check boxes, triangle limit and zoom choice are all read
        ' from this dialog's controls after it closes.
        Dim frm As New frmSurfaceFromDISREG
        ' A cancel or an empty surface name ends the command before any file is read or any object
        ' is made.
        If AcAp.ShowModalDialog(frm) <> DialogResult.OK OrElse frm._SurfaceName = "" Then
            ActiveEditor.WriteMessage(vbLf & "No surface built." & vbLf)
            Exit Sub
        End If
        ' Three slots, one per input file: REG, DIS and BOU, in that order. Each reader gets its
        ' own slot, and the final message adds them up.
        Dim skipped(2) As Integer
        ' A cleared check box or an empty path gives an empty list without calling the reader, so
        ' each of the three inputs is optional on its own.
        Dim regs As List(Of SurveyPoint) = If(Not frm.chkReg.Checked OrElse frm.txtRegFile.Text = "", New List(Of SurveyPoint), ReadReg(frm.txtRegFile.Text, skipped(0)))
        Dim lines As List(Of SurveyLine) = If(Not frm.chkDIS.Checked OrElse frm.txtDisFile.Text = "", New List(Of SurveyLine), ReadDis(frm.txtDisFile.Text, skipped(1)))
        ' Boundary files go through the same reader as DIS files, so a BOU file must follow the
        ' DIS line layout.
        Dim bounds As List(Of SurveyLine) = If(Not frm.chkBOU.Checked OrElse frm.txtBouFile.Text = "", New List(Of SurveyLine), ReadDis(frm.txtBouFile.Text, skipped(2)))
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            ' Create returns an ObjectId. Opening it through the transaction gives a writable
            ' surface whose edits are kept only if the transaction commits.
            Dim surf As Autodesk.Civil.DatabaseServices.TinSurface = tr.GetObject(Autodesk.Civil.DatabaseServices.TinSurface.Create(ActiveDatabase, frm._SurfaceName), OpenMode.ForWrite)
            ' Val returns 0 for text that does not start with a number. "abc" or an empty box
            ' therefore leaves the length limit off even when the box is checked.
            surf.BuildOptions.UseMaximumTriangleLength = frm.chkMaxTriang.Checked AndAlso Val(frm.txtMaxTriang.Text) > 0
            surf.BuildOptions.MaximumTriangleLength = Val(frm.txtMaxTriang.Text)
            ' REG points become loose surface vertices, while DIS lines and BOU outlines are added
            ' as breaklines and boundaries below.
            If regs.Count > 0 Then surf.AddVertices(New Point3dCollection(regs.Select(Function(p) p.Location).ToArray()))
            ' The DIS lines and BOU boundaries become 3D polylines that stay in the drawing.
            If lines.Count > 0 Then surf.BreaklinesDefinition.AddStandardBreaklines(New ObjectIdCollection(AddToModelSpace(lines.Select(Function(l) New Polyline3d(Poly3dType.SimplePoly, l.Vertices, False)).ToArray())), 1, 0, 0, 0)
            ' Boundary polylines are built closed (last argument True), unlike the open breakline
            ' polylines, and are added as outer boundaries.
            If bounds.Count > 0 Then surf.BoundariesDefinition.AddBoundaries(New ObjectIdCollection(AddToModelSpace(bounds.Select(Function(l) New Polyline3d(Poly3dType.SimplePoly, l.Vertices, True)).ToArray())), 1, Autodesk.Civil.SurfaceBoundaryType.Outer, False)
            ' The extents are taken from the surface vertices after all inputs are added, so the
            ' zoom covers the built surface rather than any single file.
            Dim xs = surf.Vertices.Select(Function(v) v.Location.X).ToList(), ys = surf.Vertices.Select(Function(v) v.Location.Y).ToList()
            ' The count check matters: Min and Max on an empty list throw, which would happen for
            ' a surface built from no data.
            If frm.chkZoom.Checked AndAlso xs.Count > 0 Then
                Dim view As ViewTableRecord = ActiveEditor.GetCurrentView()
                ' Example: X from 100 to 300 and Y from 50 to 150 give a view centred on (200,
                ' 100) that is 200 wide and 100 high.
                view.CenterPoint = New Point2d((xs.Min() + xs.Max()) / 2, (ys.Min() + ys.Max()) / 2)
                view.Width = xs.Max() - xs.Min()
                view.Height = ys.Max() - ys.Min()
                ActiveEditor.SetCurrentView(view)
            End If
            ActiveEditor.WriteMessage(vbLf & "Surface " & surf.Name & ": " & surf.GetTriangles(False).Count & " triangles; " & skipped.Sum() & " file lines skipped." & vbLf)
            ' Without Commit, disposing the transaction at the end of the Using block rolls back
            ' every edit made through it. An exception earlier therefore loses those edits.
            tr.Commit()
        End Using
    End Sub

    <CommandMethod("SYVIREX_ImportDisReg")>
    Public Sub ImportDisReg()
        ' The dialog does all the work; the command neither reads its result nor reports anything.
        AcAp.ShowModalDialog(New frmDisRegReader)
    End Sub

    ''' <summary>
    ''' Both attributes register names for the same sub. Renaming either one changes what users and
    ''' scripts must type.
    ''' </summary>
    <CommandMethod("C3DILEXPORTREGDIS"), CommandMethod("SYVIREX_EXPORTREGDIS")>
    Public Sub C3DILEXPORTREGDIS()
        Dim frm1 As New frmDISREGEXPORT1
        AcAp.ShowModalDialog(frm1)
        ' Checked as soon as the first dialog closes. A cancel or an empty filter ends the command
        ' before any selection prompt.
        If frm1.isCancelled OrElse frm1.sFilterString = "" Then
            ActiveEditor.WriteMessage(vbLf & "Nothing chosen to export." & vbLf)
            Exit Sub
        End If
        ' The selection filter is a comma-separated list of DXF entity names, so only these object
        ' types can be picked.
        Dim ids = SelectObjects("Select objects to export", "POINT,INSERT,AECC_COGO_POINT,LWPOLYLINE,POLYLINE")
        ' Items are built from the selection and the filter chosen in the first dialog. An empty
        ' result ends the command before the second dialog opens.
        Dim items = SelectedObjectItem.Group(ids, frm1.sFilterString)
        If items.Count = 0 Then
            ActiveEditor.WriteMessage(vbLf & "Nothing to export." & vbLf)
            Exit Sub
        End If
        Dim frm2 As New frmDISREGEXPORT2
        ' Both the raw selection and the grouped items must be handed over before ShowModalDialog,
        ' which blocks until the dialog closes.
        frm2.SelectedObjects(ids)
        frm2.ExportSelectedItems(items)
        AcAp.ShowModalDialog(frm2)
        If frm2.isCancelled Then
            ActiveEditor.WriteMessage(vbLf & "Nothing exported." & vbLf)
        Else
            ' The counts are read from the dialog after it has closed, so they reflect what it
            ' wrote.
            ActiveEditor.WriteMessage(vbLf & frm2.iRegCount & " REG points and " & frm2.iDisCount & " DIS lines written." & vbLf)
        End If
    End Sub
    <CommandMethod("MAKEDIS")>
    Public Sub C3DILMAKEDIS()
        ' An empty selection ends the command quietly, without a message.
        Dim ids = SelectObjects("Select points and polylines", "POINT,AECC_COGO_POINT,LWPOLYLINE,POLYLINE")
        If ids.Length = 0 Then Exit Sub
        ' The list goes to the dialog empty and is checked only after the dialog closes. The
        ' message therefore appears only when nothing was added to it while the dialog was open.
        Dim items As New SortedList(Of String, SelectedObjectItem)
        Dim frm As New frmDISREGEXPORT3
        frm.SelectedObjects(ids)
        frm.ImportSelectedItems(items)
        AcAp.ShowModalDialog(frm)
        If items.Count = 0 Then ActiveEditor.WriteMessage(vbLf & "Nothing written." & vbLf)
    End Sub
    <CommandMethod("SYVIREX_Surface2Dis")>
    Public Sub Surface2Dis()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        ' The default file name is the surface name with a .dis extension.
        Dim fileName As String = AskFileName("DIS file", "DIS files (*.dis)|*.dis", surf.Name & ".dis", 2)
        If fileName = "" Then Exit Sub
        Dim rows As New List(Of String)
        ' Each triangle gives three rows that share one line number. The number is taken from the
        ' row count before the row is added, so rows 0 to 2 get 1, rows 3 to 5 get 2, and so on.
        For Each t In surf.GetTriangles(False)
            For Each v In {t.Vertex1, t.Vertex2, t.Vertex3}
                rows.Add(DisRow(CStr(rows.Count \ 3 + 1), v.Location))
            Next
        Next
        IO.File.WriteAllLines(fileName, rows)
        ' Every triangle adds exactly three rows, so the row count divided by three is the
        ' triangle count.
        ActiveEditor.WriteMessage(vbLf & rows.Count \ 3 & " triangles written to " & fileName & vbLf)
    End Sub

    <CommandMethod("SYVIREX_SurfaceBou")>
    Public Sub SurfaceBou()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        Dim fileName As String = AskFileName("BOU file", "BOU files (*.bou)|*.bou", surf.Name & ".bou", 2)
        If fileName = "" Then Exit Sub
        Dim rows As New List(Of String), n As Integer
        ' Each extracted border takes the next value of n. All rows of one border share that
        ' number, and the borders are numbered from 1.
        For Each id As ObjectId In surf.ExtractBorder(Autodesk.Civil.SurfaceExtractionSettingsType.Model)
            n += 1
            Dim border As Polyline3d = id.GetObject(OpenMode.ForRead)
            ' Parameters run to EndParam minus one. For a closed border with four vertices
            ' EndParam is 4, and parameter 4 would repeat the first vertex, so each vertex is
            ' written once.
            For i = 0 To CInt(border.EndParam) - 1
                rows.Add(DisRow(CStr(n), border.GetPointAtParameter(i)))
            Next
        Next
        IO.File.WriteAllLines(fileName, rows)
        ' n counts borders, not rows.
        ActiveEditor.WriteMessage(vbLf & n & " border(s) written to " & fileName & vbLf)
    End Sub
    <CommandMethod("SYVIREX_SurfacePointsAnnotation1")>
    Public Sub SurfacePointsAnnotation1()
        Dim surf = PickObject(Of Autodesk.Civil.DatabaseServices.TinSurface)("Select a TIN surface:")
        If surf Is Nothing Then Exit Sub
        Dim opt As New PromptDoubleOptions(vbLf & "Text height:")
        ' Zero and negative text heights are refused at the prompt.
        opt.AllowZero = False
        opt.AllowNegative = False
        Dim res As PromptDoubleResult = ActiveEditor.GetDouble(opt)
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "No text height given." & vbLf)
            Exit Sub
        End If
        Dim texts As New List(Of DBText)
        For Each v In surf.Vertices
            ' The label is the vertex elevation with two decimals in invariant culture. 12.3456
            ' prints as "12.35" with a point, whatever the Windows locale.
            texts.Add(New DBText With {.Position = v.Location, .Height = res.Value, .TextString = v.Location.Z.ToString("0.00", Globalization.CultureInfo.InvariantCulture)})
        Next
        ' All labels are added in one call after the loop.
        AddToModelSpace(texts.ToArray())
        ActiveEditor.WriteMessage(vbLf & texts.Count & " elevations written." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_PGroup2REG")>
    Public Sub PGroup2REG()
        Dim civ = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Dim res = ActiveEditor.GetString(New PromptStringOptions(vbLf & "Point group name:") With {.AllowSpaces = True})
        ' A cancel and an unknown group name both end the command here. The lookup by name further
        ' down therefore runs only for a group that exists.
        If res.Status <> PromptStatus.OK OrElse Not civ.PointGroups.Contains(res.StringResult) Then
            ActiveEditor.WriteMessage(vbLf & "No such point group." & vbLf)
            Exit Sub
        End If
        ' The default file name is the group name with a .reg extension.
        Dim fileName = AskFileName("Point group to REG", "REG files (*.reg)|*.reg", res.StringResult & ".reg", 2)
        If fileName = "" Then Exit Sub
        Dim group As Autodesk.Civil.DatabaseServices.PointGroup = civ.PointGroups(res.StringResult).GetObject(OpenMode.ForRead)
        Dim rows As New List(Of String)
        ' One row per point, written in the order GetPointNumbers returns them.
        For Each n In group.GetPointNumbers()
            Dim pt As Autodesk.Civil.DatabaseServices.CogoPoint = civ.CogoPoints.GetPointByPointNumber(n).GetObject(OpenMode.ForRead)
            rows.Add(SelectedObjectItem.RegLine(pt, 0, pt.Location))
        Next
        IO.File.WriteAllLines(fileName, rows)
        ActiveEditor.WriteMessage(vbLf & rows.Count & " points written to " & fileName & vbLf)
    End Sub

    <CommandMethod("C3DILPointsByAOE")>
    Public Sub PointsByAoe()
        ' The dialog does all the work; the command reports nothing.
        AcAp.ShowModalDialog(New frmPointsByAlignmentStaOffset)
    End Sub

    ''' <summary>
    ''' PRBA is a short alias for the longer command name and runs the same code.
    ''' </summary>
    <CommandMethod("C3DILReportPointsByAlingment"), CommandMethod("PRBA")>
    Public Sub ReportPointsByAlignment()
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
            ' An empty point name falls back to the point number, so every row has a label.
            Dim pName = If(p.PointName <> "", p.PointName, CStr(p.PointNumber))
            Dim sta, off As Double
            Try
                ' StationOffset throws PointNotOnEntityException when the point has no station on
                ' the alignment. Such points go to a separate list instead of ending the command.
                al.StationOffset(p.Easting, p.Northing, sta, off)
                ' Each row is kept as one pipe-joined string so that SortByLSOffs can order whole
                ' rows. The string is split on the same character again when printed.
                entries.Add(New SortByLSOffs With {.LSOffs = String.Join("|", pName, MessageFormatting.FormatMessage(0, "|", p.Easting, p.Northing, sta, off))})
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                offLines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, "off the alignment"))
            End Try
        Next
        ' List.Sort uses the default comparer of SortByLSOffs, so the report order is whatever
        ' that type's comparison defines.
        entries.Sort()
        Dim lines As New List(Of String) From {MessageFormatting.FormatMessage(12, " ", "Point", "Easting", "Northing", "Station", "Offset")}
        lines.AddRange(entries.Select(Function(x) MessageFormatting.FormatMessage(12, " ", x.LSOffs.Split("|"c))))
        ' Points off the alignment come after the sorted rows, in selection order.
        lines.AddRange(offLines)
        IO.File.WriteAllLines(fileName, lines)
        ' The same lines go to the command line and to the file.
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
                ' FindElevationAtXY throws PointNotOnEntityException outside the surface. The
                ' point still gets a row, but no difference is recorded for it.
                Dim z = surf.FindElevationAtXY(p.Easting, p.Northing)
                ' A positive value means the point lies above the surface. For example, a point at
                ' 105.20 over a surface at 104.95 gives 0.25.
                diffs.Add(p.Elevation - z)
                lines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, p.Elevation, z, p.Elevation - z))
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                lines.Add(MessageFormatting.FormatMessage(12, " ", pName, p.Easting, p.Northing, p.Elevation, "off the surface"))
            End Try
        Next
        ' Only points on the surface feed the summary. With none, Max, Min and Average would throw
        ' on the empty list, so the summary line is left out.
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
        ' The combo lists every point group name. The dialog's text is checked again afterwards,
        ' because Contains also rejects a typed name that is not a group.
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
                ' Each point is opened for write, and the dialog's setPropertyPoints decides
                ' whether to change it. n counts the points for which it returns True.
                Dim p As Autodesk.Civil.DatabaseServices.CogoPoint = tr.GetObject(civ.CogoPoints.GetPointByPointNumber(pn), OpenMode.ForWrite)
                If frm.setPropertyPoints(tr, p, ids) Then n += 1
            Next
            ' The rotations are kept only if the transaction commits.
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & n & " points turned." & vbLf)
    End Sub

    <CommandMethod("C3DILRotatePointsByAlignment")>
    Public Sub RotatePointsByAlignment()
        Dim civ = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Dim frm As New frmRotatePointsbyAlignment
        ' Alignment names fill the first combo and point group names the second.
        For Each aid In civ.GetAlignmentIds()
            frm.ComboAlign.Items.Add(CType(aid.GetObject(OpenMode.ForRead), Autodesk.Civil.DatabaseServices.Alignment).Name)
        Next
        For Each gid In civ.PointGroups
            frm.comboPointGroups.Items.Add(CType(gid.GetObject(OpenMode.ForRead), Autodesk.Civil.DatabaseServices.PointGroup).Name)
        Next
        ' LoadAlignment is called only after OK. A cancel leaves al as Nothing, which ends the
        ' command below.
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
                    ' Points with no station on the alignment are counted and left unchanged.
                    al.StationOffset(p.Easting, p.Northing, sta, off)
                Catch ex As Autodesk.Civil.PointNotOnEntityException
                    offCount += 1
                    Continue For
                End Try
                ' PointLocation at offset 0 gives the point on the alignment at the same station,
                ' so the rotation follows the alignment where the point projects onto it.
                al.PointLocation(sta, 0, east, north)
                Dim q As New Point3d(east, north, 0)
                ' The first derivative is the tangent there, and adding it to q gives a second
                ' point along the tangent. AngleFromXAxis turns the pair into an angle from 0 to
                ' 2π; a tangent of (0, 1) gives π/2. Only the marker turns; the point does not
                ' move.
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
        Dim civ = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Try
            Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
                Dim opt As New Autodesk.Civil.DatabaseServices.PolylineOptions With {.PlineId = pl.ObjectId}
                ' The new alignment takes the polyline's layer and the first alignment style and
                ' label set style in the drawing. ObjectId.Null is passed as the site.
                Autodesk.Civil.DatabaseServices.Alignment.Create(civ, opt, res.StringResult, ObjectId.Null, pl.LayerId, civ.Styles.AlignmentStyles(0), civ.Styles.LabelSetStyles.AlignmentLabelSetStyles(0))
                tr.Commit()
            End Using
        Catch ex As ArgumentException
            ActiveEditor.WriteMessage(vbLf & "Alignment " & res.StringResult & " not made: the name is already used." & vbLf)
            Exit Sub
        End Try
        ActiveEditor.WriteMessage(vbLf & "Alignment " & res.StringResult & " made." & vbLf)
    End Sub


    ''' <summary>
    ''' A station or an elevation as the texts and scripts write it.
    ''' </summary>
    Private Shared Function F2(ByVal v As Double) As String
        ' "0.00" in invariant culture always prints two decimals with a point; 1234.5 becomes
        ' "1234.50".
        Return v.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    End Function

    <CommandMethod("SYVIREX_CLElev")>
    Public Sub CLElev()
        Dim al As Alignment = PickObject(Of Alignment)("Select alignment:")
        If al Is Nothing Then Exit Sub
        Dim surf As Autodesk.Civil.DatabaseServices.Surface = PickObject(Of Autodesk.Civil.DatabaseServices.Surface)("Select surface:")
        If surf Is Nothing Then Exit Sub
        Dim res As PromptDoubleResult = ActiveEditor.GetDouble(New PromptDoubleOptions(vbLf & "Interval:") With {.AllowZero = False, .AllowNegative = False})
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "No interval given." & vbLf)
            Exit Sub
        End If
        ' strCLFolder is set only at the end of a completed run. The folder prompt therefore
        ' appears until one run succeeds, and later runs in the same drawing reuse that answer.
        Dim folder As String = strCLFolder
        If folder = "" Then
            ' DWGPREFIX holds the drawing's folder and is offered as the default answer.
            Dim dwgFolder As String = AcAp.GetSystemVariable("DWGPREFIX")
            Dim fres As PromptResult = ActiveEditor.GetString(New PromptStringOptions(vbLf & "Folder for script files <" & dwgFolder & ">:") With {.AllowSpaces = True, .DefaultValue = dwgFolder, .UseDefaultValue = True})
            If fres.Status <> PromptStatus.OK Then
                ActiveEditor.WriteMessage(vbLf & "No folder given." & vbLf)
                Exit Sub
            End If
            folder = fres.StringResult
        End If

        ' One script per alignment name, so a rerun for the same alignment targets the same file.
        Dim fileName As String = IO.Path.Combine(folder, al.Name & "_CL.scr")
        Dim skipped As Integer = 0
        lTextCount = 0
        clScriptWriter = New clWriteScriptFile(fileName)
        ' Example: a length of 105 at interval 10 gives Ceiling(10.5) = 11, so k runs from 0 to 11
        ' and the last station is clamped to the end. With a length of 100, the small subtraction
        ' keeps a quotient of 10.0000000001 from adding an extra station that would again land on
        ' the end.
        For k As Integer = 0 To CInt(Math.Ceiling((al.EndingStation - al.StartingStation) / res.Value - 0.000001))
            Dim x, y As Double
            ' Min clamps the last sample to the ending station, so the end of the alignment is
            ' always labelled when it lies on the surface.
            al.PointLocation(Math.Min(al.StartingStation + k * res.Value, al.EndingStation), 0, x, y)
            Try
                ' The text height is fixed at 2.5 and does not follow the SYVIREX_MScale factor.
                clScriptWriter.WriteText(New Point2d(x, y), 2.5, F2(surf.FindElevationAtXY(x, y)))
                lTextCount += 1
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                skipped += 1
            End Try
        Next
        ' The script is closed before the folder is remembered, so a run that fails during writing
        ' leaves the stored folder unchanged.
        clScriptWriter.Close()
        strCLFolder = folder
        ActiveEditor.WriteMessage(vbLf & lTextCount & " elevations written to " & fileName & "; " & skipped & " stations off the surface." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_FastProfiles")>
    Public Sub FastProfiles()
        Dim frm As New frmFastProfiles
        If AcAp.ShowModalDialog(frm) <> DialogResult.OK Then Exit Sub
        Dim civDoc = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument
        Dim surf As Autodesk.Civil.DatabaseServices.Surface = Nothing
        ' Surfaces are matched by name; if two share the chosen name, the last one found is used.
        For Each id As ObjectId In civDoc.GetSurfaceIds()
            Dim s As Autodesk.Civil.DatabaseServices.Surface = id.GetObject(OpenMode.ForRead)
            If s.Name = frm.ComboSurf.Text Then surf = s
        Next
        If surf Is Nothing OrElse frm.lstBox1.CheckedItems.Count = 0 Then
            ActiveEditor.WriteMessage(vbLf & "No surface or no corridor chosen." & vbLf)
            Exit Sub
        End If

        Dim made As Integer = 0, off As Integer = 0
        For Each id As ObjectId In civDoc.CorridorCollection
            Dim cor As Corridor = id.GetObject(OpenMode.ForRead)
            ' Only corridors whose names are checked in the list are processed.
            If Not frm.lstBox1.CheckedItems.Contains(cor.Name) Then Continue For
            For Each bl As Baseline In cor.Baselines
                Dim pts As New Point3dCollection
                ' Points sampled along the baseline's alignment get the surface elevation at their
                ' XY.
                For Each p As Point3d In CurveSampling.CurveSampler.GetSamplePoints(bl.AlignmentId)
                    Try
                        pts.Add(New Point3d(p.X, p.Y, surf.FindElevationAtXY(p.X, p.Y)))
                    Catch ex As Autodesk.Civil.PointNotOnEntityException
                        ' Samples off the surface are dropped, so the 3D polyline joins their
                        ' neighbours straight across the gap.
                        off += 1
                    End Try
                Next
                ' Fewer than two points cannot form a polyline. That baseline is skipped and is
                ' not counted.
                If pts.Count < 2 Then Continue For
                AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, pts, False))
                made += 1
            Next
        Next
        ActiveEditor.WriteMessage(vbLf & made & " 3D polylines drawn; " & off & " sampled points off the surface." & vbLf)
    End Sub
    <CommandMethod("SYVIREX_PLine2Plof")>
    Public Sub PLine2Plof()
        Dim al As Alignment = PickObject(Of Alignment)("Select alignment:")
        If al Is Nothing Then Exit Sub
        Dim pl As Polyline3d = PickObject(Of Polyline3d)("Select 3D polyline:")
        If pl Is Nothing Then Exit Sub
        ' Keyed by station, so the PVIs come out in ascending station order whatever the vertex
        ' order.
        Dim pvis As New SortedList(Of Double, Double)
        Dim skipped As Integer = 0
        ' The loop runs to EndParam inclusive. An open 3D polyline with five vertices has EndParam
        ' 4, so all five vertices are visited.
        For i As Integer = 0 To CInt(pl.EndParam)
            Dim p As Point3d = pl.GetPointAtParameter(i)
            Dim sta, offset As Double
            Try
                al.StationOffset(p.X, p.Y, sta, offset)
                ' Assigning through the indexer lets a second vertex at the same station overwrite
                ' the first instead of throwing as Add would.
                pvis(sta) = p.Z
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                skipped += 1
            End Try
        Next
        If pvis.Count = 0 Then
            ActiveEditor.WriteMessage(vbLf & "No vertex lies along the alignment." & vbLf)
            Exit Sub
        End If

        ' The name counts existing profiles; an alignment "Main" with two profiles gets "Main
        ' Profile 3".
        Dim profName As String = al.Name & " Profile " & (al.GetProfileIds().Count + 1)
        Dim styles = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument.Styles
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            ' The profile is created by layout with the first profile style and the first profile
            ' label set style.
            Dim prof As Profile = tr.GetObject(Profile.CreateByLayout(profName, al.ObjectId, al.LayerId, styles.ProfileStyles(0), styles.LabelSetStyles.ProfileLabelSetStyles(0)), OpenMode.ForWrite)
            For Each pvi In pvis
                prof.PVIs.AddPVI(pvi.Key, pvi.Value)
            Next
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & "Profile """ & profName & """ made with " & pvis.Count & " PVIs; " & skipped & " vertices off the alignment skipped." & vbLf)
    End Sub
    <CommandMethod("SYVIREX_SYVIREXJunctions")>
    Public Sub SYVIREXJunctions()
        Dim ids As ObjectId() = SelectObjects("Select alignments:", "AECC_ALIGNMENT")
        If ids.Length = 0 Then Exit Sub
        Dim texts As New List(Of DBText)
        ' j starts after i, so each pair is tested once. Three alignments give the pairs (0,1),
        ' (0,2) and (1,2).
        For i As Integer = 0 To ids.Length - 2
            Dim a As Alignment = ids(i).GetObject(OpenMode.ForRead)
            For j As Integer = i + 1 To ids.Length - 1
                Dim b As Alignment = ids(j).GetObject(OpenMode.ForRead)
                Dim pts As New Point3dCollection
                ' OnBothOperands keeps only points lying on both alignments, not on their
                ' extensions.
                a.IntersectWith(b, Intersect.OnBothOperands, pts, IntPtr.Zero, IntPtr.Zero)
                For Each p As Point3d In pts
                    Dim staA, staB, offset As Double
                    ' Both stations are read at the crossing point, and the offsets are discarded.
                    a.StationOffset(p.X, p.Y, staA, offset)
                    b.StationOffset(p.X, p.Y, staB, offset)
                    texts.Add(New DBText With {.Position = p, .Height = 2.5, .TextString = a.Name & " " & F2(staA) & " / " & b.Name & " " & F2(staB)})
                    ActiveEditor.WriteMessage(vbLf & texts.Last().TextString)
                Next
            Next
        Next
        ' All labels are added in one call after every pair has been tested.
        AddToModelSpace(texts.ToArray())
        ActiveEditor.WriteMessage(vbLf & texts.Count & " junctions found." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_RoadElevations")>
    Public Sub RoadElevations()
        Dim frm As New SurfaceDesignDialogs.DesignOptionsForm
        AcAp.ShowModalDialog(frm)
        Dim surfaces = TinVolume.TinVolumeForm.SurfacesOf(GetType(Autodesk.Civil.DatabaseServices.TinSurface))
        Dim des = surfaces.FirstOrDefault(Function(s) s.Name = frm.comboDesign.Text)
        Dim eg = surfaces.FirstOrDefault(Function(s) s.Name = frm.comboEG.Text)
        If des Is Nothing OrElse eg Is Nothing Then
            ActiveEditor.WriteMessage(vbLf & "Choose both the design and the existing surface." & vbLf)
            Exit Sub
        End If
        Do
            Dim res As PromptPointResult = ActiveEditor.GetPoint(vbLf & "Point for the levels (Enter to end):")
            If res.Status <> PromptStatus.OK Then Exit Do
            Dim dz, ez As Double
            Try
                dz = des.FindElevationAtXY(res.Value.X, res.Value.Y)
                ez = eg.FindElevationAtXY(res.Value.X, res.Value.Y)
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                ActiveEditor.WriteMessage(vbLf & "The point is off a surface." & vbLf)
                Continue Do
            End Try
            Dim values As New List(Of String)
            If frm.chkDes.Checked Then values.Add(Format(dz, "0.00"))
            If frm.chkExist.Checked Then values.Add(Format(ez, "0.00"))
            If frm.chkDiff.Checked Then values.Add(Format(dz - ez, "0.00"))
            GridTools.GridSettingsForm.WriteValues(res.Value, 0, "0", values)
        Loop
    End Sub

    ''' <summary>
    ''' UsePickSet lets the command use objects the user selected before starting it.
    ''' </summary>
    <CommandMethod("SYVIREX_CrossSectionLabels", CommandFlags.UsePickSet)>
    Public Sub CrossSectionLabels()
        ' SelectImplied returns objects picked before the command started; without them, the user
        ' is prompted.
        Dim res As PromptSelectionResult = ActiveEditor.SelectImplied()
        Dim ids As ObjectId() = If(res.Status = PromptStatus.OK, res.Value.GetObjectIds(), SelectObjects("Select sample lines:", "AECC_SAMPLE_LINE"))
        If ids.Length = 0 Then Exit Sub
        Dim texts As New List(Of DBText)
        For Each id As ObjectId In ids
            ' A pickset is not filtered by type, so TryCast skips anything that is not a sample
            ' line.
            Dim sl As SampleLine = TryCast(id.GetObject(OpenMode.ForRead), SampleLine)
            ' The label sits at the sample line's start point and gives its name and station.
            If sl IsNot Nothing Then texts.Add(New DBText With {.Position = sl.StartPoint, .Height = 2.5, .TextString = sl.Name & " " & F2(sl.Station)})
        Next
        AddToModelSpace(texts.ToArray())
        ActiveEditor.WriteMessage(vbLf & texts.Count & " sample lines labelled." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_Objects2Sections")>
    Public Sub Objects2Sections()
        Dim al As Alignment = PickObject(Of Alignment)("Select alignment:")
        If al Is Nothing Then Exit Sub
        Dim ids As ObjectId() = SelectObjects("Select lines:", "LINE")
        If ids.Length = 0 Then Exit Sub
        Dim crossing As New List(Of Line)
        For Each id As ObjectId In ids
            Dim ln As Line = id.GetObject(OpenMode.ForRead)
            Dim pts As New Point3dCollection
            ' Only lines that actually cross the alignment become sample lines.
            ln.IntersectWith(al, Intersect.OnBothOperands, pts, IntPtr.Zero, IntPtr.Zero)
            If pts.Count > 0 Then crossing.Add(ln)
        Next
        If crossing.Count = 0 Then
            ActiveEditor.WriteMessage(vbLf & "No line crosses the alignment." & vbLf)
            Exit Sub
        End If

        ' The name counts existing groups; an alignment "Main" with one group gets "Main Sections
        ' 2".
        Dim groupName As String = al.Name & " Sections " & (al.GetSampleLineGroupIds().Count + 1)
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim groupId As ObjectId = SampleLineGroup.Create(groupName, al.ObjectId)
            For i As Integer = 0 To crossing.Count - 1
                ' Sample lines are numbered SL-1, SL-2 and so on in selection order. Each one runs
                ' from its line's start to its end point in plan, and Z is dropped.
                SampleLine.Create("SL-" & (i + 1), groupId, New Point2dCollection({New Point2d(crossing(i).StartPoint.X, crossing(i).StartPoint.Y), New Point2d(crossing(i).EndPoint.X, crossing(i).EndPoint.Y)}))
            Next
            tr.Commit()
        End Using
        ' The difference between the selection and the crossing list is the number of lines left
        ' out.
        ActiveEditor.WriteMessage(vbLf & crossing.Count & " sample lines made in """ & groupName & """; " & (ids.Length - crossing.Count) & " lines do not cross the alignment." & vbLf)
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_on")>
    Public Sub SubAssemblieFillShow_On()
        ' The fill commands pass a lambda to the shared ChangeAll, and the on and off versions
        ' differ only in the value set.
        cls1_SubAssemblieVisibility.ChangeAll(Sub(sa) sa.FillVisible = True)
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_off")>
    Public Sub SubAssemblieFillShow_off()
        cls1_SubAssemblieVisibility.ChangeAll(Sub(sa) sa.FillVisible = False)
    End Sub


    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_on")>
    Public Sub SubAssemblieMarkerShow_On()
        Dim markers As New cls1_SubAssemblieVisibility
        ' The marker commands instead set the SetVisibility property on a new instance; any effect
        ' comes from that property's setter.
        markers.SetVisibility = True
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_off")>
    Public Sub SubAssemblieMarkerShow_off()

        ' A new instance is created on every run, so nothing set here carries over to the next
        ' run.
        Dim markers As New cls1_SubAssemblieVisibility
        markers.SetVisibility = False
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieLinks_bylayer")>
    Public Sub SubAssemblieLinks_bylayer()
        ' A colour made with ColorMethod.ByLayer and index 256 makes the links take their layer's
        ' colour.
        cls1_SubAssemblieVisibility.ChangeAll(Sub(sa) sa.LinkColor = Autodesk.AutoCAD.Colors.Color.FromColorIndex(ColorMethod.ByLayer, 256))
    End Sub

    ''' <summary>
    ''' Two command names map to one sub. Keep both so existing scripts keep working.
    ''' </summary>
    <CommandMethod("SYVIREX_TINVolumeGridAnnon"), CommandMethod("SYVIREX_CompVolGridAnnot")>
    Public Sub CompVolGridAnnot()
        ' The form is opened with its own defaults, without setting VolumeType.
        AcAp.ShowModalDialog(New GridTools.GridSettingsForm)
    End Sub
    <CommandMethod("SYVIREX_CompVolAnnot"), CommandMethod("SYVIREX_TINVolumeTriangAnnon")>
    Public Sub CompVolAnnot()
        ' The two command names open the same form.
        AcAp.ShowModalDialog(New TinVolume.TinVolumeForm)
    End Sub
    <CommandMethod("SYVIREX_GRIDVolumeGridAnnon"), CommandMethod("SYVIREX_GridAnnot")>
    Public Sub GridVolumeSurfaceAnnot()
        Dim frm As New GridTools.GridSettingsForm
        ' VolumeType is set before the form is shown, so the form starts with grid volume
        ' surfaces.
        frm.VolumeType = GetType(Autodesk.Civil.DatabaseServices.GridVolumeSurface)
        AcAp.ShowModalDialog(frm)
    End Sub

    <CommandMethod("SYVIREX_ViewGridAnnot")>
    Public Sub ViewportCoordinatesGrid()
        Dim grid As New cls1_ViewportCoordinatesGrid()
        ' Draw does all the work; the command reports nothing.
        grid.Draw()

    End Sub

#End Region



End Class
End Namespace
