Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Imports TalbeTia

Public Class SurfaceFileTests
    ' On the plane z = 100 + 0.2x + 0.1y; the DIS line B-H-D and the BOU A-B-H-D leave corner C outside.
    Private Shared ReadOnly Files As New Dictionary(Of String, String) From {
        {"pts.reg", "A 0 0 100" & vbLf & "B 20 0 104" & vbLf & "C 20 20 106" & vbLf & "D 0 20 102" & vbLf & "E 7 6 102 spot" & vbLf & "F 13,9,103.5" & vbLf & "G 6 14 102.6" & vbLf & "not a point" & vbLf},
        {"lines.dis", "1 20 0 104" & vbLf & "1 15 16 104.6" & vbLf & "1 0 20 102" & vbLf},
        {"edge.bou", "9 0 0 100" & vbLf & "9 20 0 104" & vbLf & "9 15 16 104.6" & vbLf & "9 0 20 102" & vbLf}}
    Private Const Ground As String = "TIN ""ground"" 0,0,100 20,0,104 20,20,106 0,20,102 7,6,102 13,9,103.5 6,14,102.6 15,16,104.6" & vbLf

    ''' <summary>
    ''' Queues one answer for the next visible file dialog. The timer stops at its first match, so
    ''' each call covers exactly one frmGetFile and must be queued before whatever opens that
    ''' dialog.
    ''' </summary>
    Private Shared Sub Answer(name As String)
        OnDialog(Of frmGetFile)(Sub(g)
                                    g.txtFileName.Text = name
                                    g.cmdOK.PerformClick()
                                End Sub)
    End Sub

    Private Shared Sub Choose(b As Button, name As String)
        Answer(name)
        b.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns the surfaces in id order. The round-trip test relies on this order to tell the
    ''' exported surface from the rebuilt one.
    ''' </summary>
    Private Shared Function Surfaces(r As Run) As List(Of TinSurface)
        Return CivilDocument.GetCivilDocument(r.Database).GetSurfaceIds().Select(Function(i) CType(i.GetObject(OpenMode.ForRead), TinSurface)).ToList()
    End Function

    ''' <summary>
    ''' Sorts the three vertex strings inside each triangle, then sorts the triangles. Vertex order
    ''' and triangle order therefore do not affect comparisons.
    ''' </summary>
    Private Shared Function Triangles(s As TinSurface) As List(Of String)
        Return s.GetTriangles(False).Select(Function(t) String.Join(" ", {t.Vertex1, t.Vertex2, t.Vertex3}.Select(Function(v) DrawingFile.Pt(v.Location)).OrderBy(Function(x) x))).OrderBy(Function(x) x).ToList()
    End Function

    <Fact>
    Public Sub SurfFromdisRegBuildsTheSurfaceNamedAfterTheFirstFileChosen()
        ' Each box is ticked before its file is chosen, since a box enables its own button. The
        ' surface takes the name of the first file chosen, pts.
        OnDialog(Of frmSurfaceFromDISREG)(Sub(f)
                                              f.chkReg.Checked = True : f.chkDIS.Checked = True : f.chkBOU.Checked = True
                                              Choose(f.Button1, "pts.reg")
                                              Choose(f.Button2, "lines.dis")
                                              Choose(f.Button3, "edge.bou")
                                              f.chkZoom.Checked = True
                                              f.cmdOK.PerformClick()
                                          End Sub)
        ' The drawing is empty, so everything comes from the three files written beside it. Only
        ' "not a point" counts as skipped; E with its trailing word and F with its commas are
        ' still read.
        Dim r = Start("", "SYVIREX_SurfFromdisReg" & vbLf, Files)
        Assert.Contains("Surface pts: ", r.Output)
        Assert.Contains("1 file lines skipped.", r.Output)
        Assert.Single(r.Objects("TIN ""pts"""))
        ' One 3D polyline comes from the DIS line and one from the BOU border.
        Assert.Equal(2, r.Objects("PLINE3D").Count)
        Dim s = Surfaces(r).Single()
        ' On the plane, 100 + 0.2*10 + 0.1*10 = 103.
        Assert.Equal(103.0, s.FindElevationAtXY(10, 10), 9)
        ' The point (19,17) lies beyond border edges B-H and H-D, in the corner left out along
        ' with C.
        Assert.Throws(Of Autodesk.Civil.PointNotOnEntityException)(Function() s.FindElevationAtXY(19, 17))
        Dim v = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Editor.GetCurrentView()
        ' Zooming fits the 0..20 square of points: centre 10,10, width and height 20.
        Assert.Equal({10.0, 10, 20, 20}, {v.CenterPoint.X, v.CenterPoint.Y, v.Width, v.Height})
    End Sub

    <Fact>
    Public Sub EachBoxEnablesItsOwnButtonAndAnUntickedFileIsLeftOut()
        Dim enabled As New List(Of Boolean())
        OnDialog(Of frmSurfaceFromDISREG)(Sub(f)
                                              f.chkBOU.Checked = True
                                              enabled.Add({f.Button1.Enabled, f.Button2.Enabled, f.Button3.Enabled})
                                              ' edge.bou is chosen first, so the surface is named
                                              ' edge even though BOU is unticked later.
                                              Choose(f.Button3, "edge.bou")
                                              f.chkReg.Checked = True : f.chkDIS.Checked = True
                                              Choose(f.Button1, "pts.reg")
                                              Choose(f.Button2, "lines.dis")
                                              f.chkBOU.Checked = False
                                              enabled.Add({f.Button1.Enabled, f.Button2.Enabled, f.Button3.Enabled})
                                              f.cmdOK.PerformClick()
                                          End Sub)
        Dim r = Start("", "SYVIREX_SurfFromdisReg" & vbLf, Files)
        Assert.Equal({New Boolean() {False, False, True}, New Boolean() {True, True, False}}, enabled)
        Assert.Contains("Surface edge: ", r.Output)
        Assert.Single(r.Objects("PLINE3D"))
        ' With no border, the corner is on the surface: 100 + 3.8 + 1.7 = 105.5.
        Assert.Equal(105.5, Surfaces(r).Single().FindElevationAtXY(19, 17), 9)
    End Sub

    <Fact>
    Public Sub SurfFromdisRegCancelBuildsNothing()
        OnDialog(Of frmSurfaceFromDISREG)(Sub(f)
                                              f.chkReg.Checked = True
                                              Choose(f.Button1, "pts.reg")
                                              f.cmdCancel.PerformClick()
                                          End Sub)
        Dim r = Start("", "SYVIREX_SurfFromdisReg" & vbLf, Files)
        Assert.Contains("No surface built.", r.Output)
        Assert.Empty(r.Objects("TIN"))
    End Sub

    <Fact>
    Public Sub MaximumTriangleLengthDropsLongTrianglesLeavingPointsOffTheSurface()
        OnDialog(Of frmSurfaceFromDISREG)(Sub(f)
                                              f.chkReg.Checked = True
                                              Choose(f.Button1, "far.reg")
                                              ' A limit of 15 keeps only the triangle 0,0 10,0
                                              ' 0,10, whose longest edge is about 14.14. Every
                                              ' edge to 40,5 is longer than 30.
                                              f.txtMaxTriang.Text = "15"
                                              f.cmdOK.PerformClick()
                                          End Sub)
        Dim r = Start("", "SYVIREX_SurfFromdisReg" & vbLf, New Dictionary(Of String, String) From {{"far.reg", "1 0 0 1" & vbLf & "2 10 0 2" & vbLf & "3 0 10 3" & vbLf & "4 40 5 4" & vbLf}})
        Dim s = Surfaces(r).Single()
        Assert.Equal(1, Triangles(s).Count)
        ' The kept plane is z = 1 + 0.1x + 0.2y, so (2,3) gives 1 + 0.2 + 0.6 = 1.8. The point
        ' (20,5) lies only in dropped triangles.
        Assert.Equal(1.8, s.FindElevationAtXY(2, 3), 9)
        Assert.Throws(Of Autodesk.Civil.PointNotOnEntityException)(Function() s.FindElevationAtXY(20, 5))
    End Sub

    <Fact>
    Public Sub Surface2DisThenSurfFromdisRegGiveBackTheSameTriangles()
        ' This answer serves the file dialog Surface2Dis opens. The Choose inside the form queues
        ' a second answer for reading the file back.
        Answer("t.dis")
        OnDialog(Of frmSurfaceFromDISREG)(Sub(f)
                                              f.chkDIS.Checked = True
                                              Choose(f.Button2, "t.dis")
                                              f.cmdOK.PerformClick()
                                          End Sub)
        Dim r = Start(Ground, "SYVIREX_Surface2Dis" & vbLf & "106" & vbLf & "SYVIREX_SurfFromdisReg" & vbLf)
        Dim rows = File.ReadAllLines(Path.Combine(r.Folder, "t.dis"))
        ' 8 points with 4 on the hull give 2*8 - 4 - 2 = 10 triangles, at three rows each. The
        ' leading field stays 1 for the first three rows and becomes 2 on the fourth.
        Assert.Equal(30, rows.Length)
        Assert.Equal({"1", "1", "1", "2"}, rows.Take(4).Select(Function(l) l.Split(" "c)(0)))
        Dim s = Surfaces(r)
        ' One run exports ground and rebuilds it from t.dis, so s(0) is ground and s(1) is t.
        Assert.Equal("t", s(1).Name)
        Assert.Equal(Triangles(s(0)), Triangles(s(1)))
    End Sub

    <Fact>
    Public Sub SurfaceBouWritesTheBorderOfTheKeptTriangles()
        Answer("b.bou")
        ' maxlength=15 keeps the single triangle, so the border has three corners. Each corner is
        ' written with code 1 and three decimals, and the border is drawn as one closed 3D
        ' polyline.
        Dim r = Start("TIN ""far"" 0,0,1 10,0,2 0,10,3 40,5,4 maxlength=15" & vbLf, "SYVIREX_SurfaceBou" & vbLf & "106" & vbLf)
        Assert.Equal({"1 0.000 10.000 3.000", "1 0.000 0.000 1.000", "1 10.000 0.000 2.000"}, File.ReadAllLines(Path.Combine(r.Folder, "b.bou")))
        Assert.Equal({"PLINE3D 0,10,3 0,0,1 10,0,2 closed=1 layer=""0"""}, r.Objects("PLINE3D"))
    End Sub

    <Fact>
    Public Sub SurfacePointsAnnotation1WritesOneElevationTextPerVertex()
        ' Elevations are written to two decimals, so 101.236 becomes 101.24 and 100.004 becomes
        ' 100.00, with the last typed value, 0.5, as text height. Stripping the layer and sorting
        ' ordinally makes creation order irrelevant.
        Dim r = Start("TIN ""g"" 0,0,100.004 10,0,101.236 0,10,99.5 10,10,100" & vbLf, "SYVIREX_SurfacePointsAnnotation1" & vbLf & "106" & vbLf & "0.5" & vbLf)
        Assert.Equal({"TEXT 0,0,100.004 0.5 ""100.00""", "TEXT 0,10,99.5 0.5 ""99.50""", "TEXT 10,0,101.236 0.5 ""101.24""", "TEXT 10,10,100 0.5 ""100.00"""},
                     r.Objects("TEXT").Select(Function(t) t.Replace(" layer=""0""", "")).OrderBy(Function(t) t, StringComparer.Ordinal))
    End Sub
End Class
