' Volumes and levels: EG is flat at 100, FG the plane 99 + 0.3x over the same square 0..10, so
' FG - EG = 0.3x - 1: cut 10 * 5/3 = 16.667 (x < 10/3), fill 10 * 20/3 = 66.667, net 50.
Public Class VolumeTests
    ''' <summary>
    ''' Each TIN has a vertex at 5,5, so its square splits into four triangles around that vertex.
    ''' VOL compares EG to FG, REV compares them the other way, and GVOL is a grid volume with
    ''' spacing 5.
    ''' </summary>
    Private Const Drawing As String = "TIN ""EG"" 0,0,100 10,0,100 10,10,100 0,10,100 5,5,100" & vbLf &
        "TIN ""FG"" 0,0,99 10,0,102 10,10,102 0,10,99 5,5,100.5" & vbLf & "TINVOLUME ""VOL"" ""EG"" ""FG""" & vbLf &
        "TINVOLUME ""REV"" ""FG"" ""EG""" & vbLf & "GRIDVOLUME ""GVOL"" ""EG"" ""FG"" spacing=5" & vbLf

    ''' <summary>
    ''' Keeps only the quoted text of each TEXT line. Sorting ordinally puts "-0.50" before "-1.00".
    ''' </summary>
    Private Shared Function Texts(r As Run) As String()
        Return r.Objects("TEXT").Select(Function(l) l.Split(""""c)(1)).OrderBy(Function(t) t, StringComparer.Ordinal).ToArray()
    End Function
    ''' <summary>
    ''' Takes Object and binds late, so it can read the labels and statistics list of both the TIN
    ''' volume form and the grid settings form.
    ''' </summary>
    Private Shared Function Stats(f As Object) As String
        Return f.lblBase.Text & "|" & f.lblComp.Text & "|" & String.Join("|", CType(f.StatList.Items, IEnumerable).Cast(Of String)())
    End Function

    <Fact>
    Public Sub CompVolAnnotShowsTheVolumesAndDrawsTrianglesDepthsAndPoints()
        Dim s As String = Nothing
        OnDialog(Of TinVolume.TinVolumeForm)(Sub(f)
                                                 s = Stats(f)
                                                 f.chkTinPoints.Checked = True
                                                 f.cmdOK.PerformClick()
                                             End Sub)
        Dim r = Start(Drawing, "SYVIREX_CompVolAnnot" & vbLf)
        Assert.Equal("EG|FG|Cut: 16.667|Fill: 66.667|Net: 50.000", s)
        Assert.Equal(4, r.Objects("PLINE3D").Where(Function(l) l.EndsWith("closed=1 layer=""VOLUME_TRIANGLES""")).Count())
        ' Centroid depths: left triangle x = 5/3, bottom and top x = 5, right x = 25/3; then the five vertices.
        Assert.Contains("TEXT 1.666667,5,-0.5 1 ""-0.50"" layer=""VOLUME_TRIANGLES""", r.Objects("TEXT"))
        ' The vertices give -1.00 twice at x = 0, 2.00 twice at x = 10 and 0.50 at the centre.
        ' Together with the four centroid depths, that makes nine texts.
        Assert.Equal({"-0.50", "-1.00", "-1.00", "0.50", "0.50", "0.50", "1.50", "2.00", "2.00"}, Texts(r))
        Assert.Equal(5, r.Objects("POINT").Where(Function(l) l.EndsWith("layer=""VOLUME_POINTS""")).Count())
    End Sub

    <Fact>
    Public Sub SwappedSurfacesTurnFillIntoCutAndThePrefixMarksFill()
        Dim s As String = Nothing
        OnDialog(Of TinVolume.TinVolumeForm)(Sub(f)
                                                 ' Choosing REV makes FG the base, so the difference
                                                 ' becomes 1 - 0.3x and cut and fill swap.
                                                 f.comboTinVol.Text = "REV"
                                                 s = Stats(f)
                                                 f.chkPrefix.Checked = True
                                                 f.chkTraing2dwg.Checked = False
                                                 f.cmdOK.PerformClick()
                                             End Sub)
        Dim r = Start(Drawing, "SYVIREX_TINVolumeTriangAnnon" & vbLf)
        Assert.Equal("FG|EG|Cut: 66.667|Fill: 16.667|Net: -50.000", s)
        Assert.Empty(r.Objects("PLINE3D"))
        ' Only the four centroid depths are written, each with its sign flipped. The left
        ' triangle's value becomes +0.50, marked by the prefix.
        Assert.Equal({"+0.50", "-0.50", "-0.50", "-1.50"}, Texts(r))
    End Sub

    <Fact>
    Public Sub TinVolumeGridAnnotWritesDesignExistingAndDifferenceAtEachNode()
        Dim reach As Boolean
        OnDialog(Of GridTools.GridSettingsForm)(Sub(f)
                                                    ' Reachability is checked while the form is showing
                                                    ' and asserted only after Start returns.
                                                    reach = Reachable(f.comboTinVol, f.cmdPickBase, f.chkDes, f.chkExist, f.chkDiff, f.txtLayer, f.cmdOK, f.Command2)
                                                    f.cmdPickGrid.PerformClick()
                                                    f.chkDes.Checked = True : f.chkExist.Checked = True : f.chkDiff.Checked = True
                                                    f.cmdOK.PerformClick()
                                                End Sub)
        ' From origin 2.5,2.5 with steps of 5, nodes at 2.5 and 7.5 on each axis fall inside
        ' 0..10, giving four nodes. Each node gets FG (99.75 or 101.25), EG 100.00 and their
        ' difference (-0.25 or 1.25).
        Dim r = Start(Drawing, "SYVIREX_TINVolumeGridAnnon" & vbLf & "2.5,2.5" & vbLf & "5" & vbLf & "5" & vbLf)
        Assert.True(reach)
        Assert.Contains("4 grid nodes annotated.", r.Output)
        ' The difference is the third text, placed 7.5 below the node at y = 2.5.
        Assert.Contains("TEXT 7.5,-5,0 2.5 ""1.25"" layer=""0_SYVIREX_VS_IL_korunky""", r.Objects("TEXT"))
        Assert.Equal({"-0.25", "-0.25", "1.25", "1.25", "100.00", "100.00", "100.00", "100.00", "101.25", "101.25", "99.75", "99.75"}, Texts(r))
    End Sub

    <Fact>
    Public Sub GridAnnotListsGridVolumeSurfacesAndWritesTheTickedDifference()
        Dim s As String = Nothing
        OnDialog(Of GridTools.GridSettingsForm)(Sub(f)
                                                    ' Only the grid volume GVOL is listed, hence the
                                                    ' count of 1.
                                                    s = f.comboTinVol.Items.Count & "|" & Stats(f)
                                                    f.cmdPickBase.PerformClick()
                                                    f.TextStepX.Text = "5" : f.TextStepY.Text = "5"
                                                    f.chkDiff.Checked = True
                                                    f.cmdOK.PerformClick()
                                                End Sub)
        Dim r = Start(Drawing, "SYVIREX_GridAnnot" & vbLf & "0,0" & vbLf)
        Assert.Equal("1|EG|FG|Cut: 16.667|Fill: 66.667|Net: 50.000", s)
        ' Base 0,0 with steps of 5 gives nodes at 0, 5 and 10 on each axis. Only the difference is
        ' ticked, so each column writes -1.00, 0.50 or 2.00 three times.
        Assert.Equal({"-1.00", "-1.00", "-1.00", "0.50", "0.50", "0.50", "2.00", "2.00", "2.00"}, Texts(r))
    End Sub

    <Fact>
    Public Sub GridNodesOffTheVolumeSurfaceGetNoText()
        OnDialog(Of GridTools.GridSettingsForm)(Sub(f)
                                                    f.cmdPickBase.PerformClick()
                                                    f.chkDiff.Checked = True
                                                    f.TextStepX.Text = "5" : f.TextStepY.Text = "5"
                                                    f.cmdOK.PerformClick()
                                                End Sub)
        ' HALF covers only the triangle below x + y = 10: (10,5), (5,10) and (10,10) are off it.
        Dim r = Start("TIN ""EG"" 0,0,100 10,0,100 10,10,100 0,10,100" & vbLf & "TIN ""HALF"" 0,0,101 10,0,101 0,10,101" & vbLf &
                      "TINVOLUME ""A"" ""EG"" ""HALF""" & vbLf, "SYVIREX_CompVolGridAnnot" & vbLf & "0,0" & vbLf)
        ' Nine nodes from 0,0 at steps of 5, minus the three off HALF, leave six. Nodes on the
        ' edge x + y = 10 still count.
        Assert.Contains("6 grid nodes annotated.", r.Output)
        Assert.DoesNotContain(r.Objects("TEXT"), Function(l) l.StartsWith("TEXT 10,5,") OrElse l.StartsWith("TEXT 5,10,") OrElse l.StartsWith("TEXT 10,10,"))
    End Sub

    <Fact>
    Public Sub RoadElevationsWritesTheLevelsAtEachPickedPoint()
        Dim reach As Boolean
        OnDialog(Of SurfaceDesignDialogs.DesignOptionsForm)(Sub(f)
                                                                reach = Reachable(f.chkDes, f.chkExist, f.chkDiff)
                                                                f.cmdPickBase.PerformClick()
                                                                f.comboEG.Text = "EG"
                                                                f.chkExist.Checked = True : f.chkDiff.Checked = True
                                                                f.Close()
                                                            End Sub)
        ' The point 20,20 is off both surfaces, so it gives the message and no text. The final
        ' Enter ends the picking.
        Dim r = Start(Drawing, "SYVIREX_RoadElevations" & vbLf & "107" & vbLf & "2.5,5" & vbLf & "20,20" & vbLf & vbLf)
        Assert.True(reach)
        Assert.Contains("The point is off a surface.", r.Output)
        ' At 2.5,5 the design FG is 99 + 0.75 = 99.75, EG is 100.00 and the difference is -0.25.
        ' The three texts stack downward from the picked point, 3.75 apart.
        Assert.Equal({"TEXT 2.5,5,0 2.5 ""99.75"" layer=""0""", "TEXT 2.5,1.25,0 2.5 ""100.00"" layer=""0""", "TEXT 2.5,-2.5,0 2.5 ""-0.25"" layer=""0"""}, r.Objects("TEXT"))
    End Sub

    <Fact>
    Public Sub RoadElevationsWritesOnlyWhatItsCheckBoxesTick()
        OnDialog(Of SurfaceDesignDialogs.DesignOptionsForm)(Sub(f)
                                                                ' Swapping the combos makes EG the design, so the
                                                                ' difference at 7.5,5 is 100 - 101.25 = -1.25.
                                                                f.comboDesign.Text = "EG" : f.comboEG.Text = "FG"
                                                                f.chkDes.Checked = False : f.chkDiff.Checked = True
                                                                f.Close()
                                                            End Sub)
        Dim r = Start(Drawing, "SYVIREX_RoadElevations" & vbLf & "7.5,5" & vbLf & vbLf)
        ' With only the difference ticked, it takes the first slot, at the picked point itself.
        Assert.Equal({"TEXT 7.5,5,0 2.5 ""-1.25"" layer=""0"""}, r.Objects("TEXT"))
    End Sub
End Class
