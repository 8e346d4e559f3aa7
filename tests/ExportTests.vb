Imports System.Reflection
Imports TalbeTia

Public Class ExportTests
    ''' <summary>
    ''' The shared drawing holds points on layers A and B, a COGO point whose description has a
    ''' space, one insert of block B1, and one polyline of each kind. The PLINE and PLINE2D give
    ''' their elevation as a separate value.
    ''' </summary>
    Private Const Drawing As String = "POINT 1,2,3.123456 layer=A" & vbLf & "POINT 4,5,0 layer=B" & vbLf & "COGOPOINT 7 ""P7"" 10,20,30 ""EDGE ROAD""" & vbLf &
        "BLOCK ""B1""" & vbLf & "INSERT ""B1"" 6,6,6" & vbLf & "PLINE 0,0 10,0 elevation=5 layer=L" & vbLf & "PLINE2D 0,1 3,1 elevation=2 layer=L" & vbLf &
        "PLINE3D 0,0,1 5,0,0 5,5,2 layer=L" & vbLf

    Private Shared Sub SaveAs(name As String)
        OnDialog(Of frmGetFile)(Sub(h)
                                    h.txtFileName.Text = name
                                    h.cmdOK.PerformClick()
                                End Sub)
    End Sub

    Private Shared Function Lines(r As Run, name As String) As String()
        Return File.ReadAllLines(Path.Combine(r.Folder, name))
    End Function

    ''' <summary>Ticks the kinds and outputs named in frmDISREGEXPORT1, then in frmDISREGEXPORT2 runs use and clicks OK for the file "out".</summary>
    Private Shared Function Export(boxes As String, Optional use As Action(Of frmDISREGEXPORT2) = Nothing) As Run
        ' Each word of boxes names a check box "chk" plus that word, searched through nested
        ' containers; a missing box throws at (0). The frmDISREGEXPORT2 handler is registered
        ' inside the first handler, so it is queued only once the first form is showing.
        OnDialog(Of frmDISREGEXPORT1)(Sub(f)
                                          For Each b In boxes.Split(" "c)
                                              CType(f.Controls.Find("chk" & b, True)(0), CheckBox).Checked = True
                                          Next
                                          OnDialog(Of frmDISREGEXPORT2)(Sub(g)
                                                                            use?.Invoke(g)
                                                                            SaveAs("out")
                                                                            g.cmdOK.PerformClick()
                                                                        End Sub)
                                          f.cmdOK.PerformClick()
                                      End Sub)
        Return Start(Drawing, "C3DILEXPORTREGDIS" & vbLf & "ALL" & vbLf)
    End Function

    <Fact>
    Public Sub ExportWritesPointsAndBlocksToRegAndPolylinesToDis()
        Dim r = Export("ACPOINT ACBLOCK CIVILPOINT 2DPOLY 3DPOLY DoREG DoDIS")
        Assert.Contains("4 REG points and 3 DIS lines written.", r.Output)
        ' REG rows are name, X, Y, Z, then layer, with three decimals, so 3.123456 becomes 3.123.
        ' The insert is numbered 4, after 1, 2 and P7. The COGO point writes its description, with
        ' spaces turned to underscores, in place of a layer.
        Assert.Equal({"1 1.000 2.000 3.123 A", "2 4.000 5.000 0.000 B", "P7 10.000 20.000 30.000 EDGE_ROAD", "4 6.000 6.000 6.000 0"}, Lines(r, "out.reg"))
        ' DIS rows are a polyline number and one vertex. The PLINE and PLINE2D vertices take their
        ' polyline's elevation as Z.
        Assert.Equal({"1 0.000 0.000 5.000", "1 10.000 0.000 5.000", "2 0.000 1.000 2.000", "2 3.000 1.000 2.000",
                      "3 0.000 0.000 1.000", "3 5.000 0.000 0.000", "3 5.000 5.000 2.000"}, Lines(r, "out.dis"))
    End Sub

    <Fact>
    Public Sub ExportKeepsOnlyTheKindsTickedAndTheEntriesInUse()
        Dim rows As String() = Nothing
        Dim r = Export("ACPOINT 3DPOLY DoREG DoDIS", Sub(g)
                                                       g.ListView1.Items(2).Selected = True
                                                       ' OnDoubleClick is protected, so it is called
                                                       ' through reflection. Double-clicking item 2, the
                                                       ' layer-B point entry, switches its first column
                                                       ' from Yes to No.
                                                       GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g.ListView1, {EventArgs.Empty})
                                                       rows = g.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
                                                   End Sub)
        ' Columns are in use, kind, layer, output, object count, then lowest and highest
        ' elevation; the 3D polyline's Z values 1, 0 and 2 give 0.000 and 2.000. Only the ticked
        ' kinds are listed, so the 3D polyline is numbered 1.
        Assert.Equal({"Yes 3DPOLY L DIS 1 0.000 2.000", "Yes ACPOINT A REG 1 3.123 3.123", "No ACPOINT B REG 1 0.000 0.000"}, rows)
        Assert.Equal({"1 1.000 2.000 3.123 A"}, Lines(r, "out.reg"))
        Assert.Equal({"1 0.000 0.000 1.000", "1 5.000 0.000 0.000", "1 5.000 5.000 2.000"}, Lines(r, "out.dis"))
        Assert.Contains("1 REG points and 1 DIS lines written.", r.Output)
    End Sub

    ''' <summary>Runs MAKEDIS on all objects; fill sets frmDISREGEXPORT3 before OK and the file "mk".</summary>
    Private Shared Function MakeDis(fill As Action(Of frmDISREGEXPORT3)) As Run
        OnDialog(Of frmDISREGEXPORT3)(Sub(f)
                                          fill(f)
                                          SaveAs("mk.dis")
                                          f.cmdOK.PerformClick()
                                      End Sub)
        Return Start(Drawing, "MAKEDIS" & vbLf & "ALL" & vbLf)
    End Function

    <Fact>
    Public Sub MakeDisWritesAdjustedRoundedValuesAndBuildsTheirSurface()
        Dim r = MakeDis(Sub(f)
                            f.txtREG.Text = "1" : f.txtDIS.Text = "0.5" : f.ComboPrec.Text = "0.00"
                        End Sub)
        ' REG elevations gain 1 and DIS elevations gain 0.5, rounded to 0.00, so 3.123456 + 1
        ' gives 4.12. Zero elevations are dropped before the shift, so point 2 and vertex 5,0,0
        ' are missing even though adding the offset would make them non-zero.
        Assert.Equal({"1 1.00 2.00 4.12 A", "P7 10.00 20.00 31.00 EDGE_ROAD"}, Lines(r, "mk.reg"))
        Assert.Equal({"1 0.00 0.00 5.50", "1 10.00 0.00 5.50", "2 0.00 1.00 2.50", "2 3.00 1.00 2.50", "3 0.00 0.00 1.50", "3 5.00 5.00 2.50"}, Lines(r, "mk.dis"))
        ' The surface is named REG_DIS_ plus the file's base name, and its vertices begin with the
        ' written REG points.
        Assert.StartsWith("TIN ""REG_DIS_mk"" 1,2,4.12 10,20,31 triangles=", r.Objects("TIN").Single())
        Assert.Contains("2 REG points and 3 DIS lines written; surface REG_DIS_mk built.", r.Output)
    End Sub

    <Fact>
    Public Sub MakeDisAsksForDisOrRegAndKeepsZeroElevationsWhenTold()
        Dim caption As String = Nothing, stayed As Boolean
        Dim r = MakeDis(Sub(f)
                            f.chkDIS.Checked = False : f.chkREG.Checked = False : f.chkZeroIgnore.Checked = False : f.chkSurfaceCreate.Checked = False
                            ' A timer started before the click polls every 100 ms for any other
                            ' visible form. This lets the error box be read and closed while
                            ' PerformClick is still running.
                            Dim t As New Timer With {.Interval = 100}
                            AddHandler t.Tick, Sub()
                                                   Dim m = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x IsNot f)
                                                   If m Is Nothing Then Return
                                                   t.Stop() : caption = m.Text : m.Close()
                                               End Sub
                            t.Start()
                            f.cmdOK.PerformClick()
                            stayed = f.Visible
                            ' When this handler returns, MakeDis queues the file name and clicks
                            ' OK again, now with REG ticked.
                            f.chkREG.Checked = True
                        End Sub)
        Assert.Equal("Error", caption)
        Assert.True(stayed)
        ' With no precision chosen, values get five decimals. With zero elevations kept, point 2
        ' is written.
        Assert.Equal({"1 1.00000 2.00000 3.12346 A", "2 4.00000 5.00000 0.00000 B", "P7 10.00000 20.00000 30.00000 EDGE_ROAD"}, Lines(r, "mk.reg"))
        Assert.False(File.Exists(Path.Combine(r.Folder, "mk.dis")))
        Assert.Empty(r.Objects("TIN"))
    End Sub

    <Fact>
    Public Sub PGroup2RegWritesTheGroupsPointsAndNothingForAnUnknownName()
        SaveAs("pg.reg")
        Dim r = Start("COGOPOINT 7 ""P7"" 10,20,30 ""EDGE""" & vbLf & "COGOPOINT 8 """" 1,1,1" & vbLf & "COGOPOINT 9 """" 2,2,2 ""TOP""" & vbLf & "POINTGROUP ""Road pts"" 7 9" & vbLf,
                      "SYVIREX_PGroup2REG" & vbLf & "Road pts" & vbLf & "SYVIREX_PGroup2REG" & vbLf & "Nope" & vbLf)
        ' Point 9 has an empty name, so its number is written in the first column. Point 8 is not
        ' in the group.
        Assert.Equal({"P7 10.000 20.000 30.000 EDGE", "9 2.000 2.000 2.000 TOP"}, Lines(r, "pg.reg"))
        ' The unknown group only prints a message, and the file keeps the first run's two rows.
        Assert.Contains("No such point group.", r.Output)
    End Sub
End Class
