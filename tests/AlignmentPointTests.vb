''' <summary>
''' Runs the plug-in's alignment and COGO point commands on drawings given as text, then checks the
''' objects left in the drawing, the command-line output and the report files. Dialog answers are
''' registered with OnDialog before Start feeds in the typed commands, so each handler fills its
''' form and clicks OK when that form opens. SaveAs queues the answer to the next file-name dialog
''' in the same way. In the typed input, 106 is the handle of the first object in the drawing text.
''' </summary>
Public Class AlignmentPointTests
    Private Shared Sub SaveAs(name As String)
        OnDialog(Of TalbeTia.frmGetFile)(Sub(g)
                                             g.txtFileName.Text = name
                                             g.cmdOK.PerformClick()
                                         End Sub)
    End Sub
    ''' <summary>The report's lines after its header, fields split by single spaces.</summary>
    Private Shared Function Report(r As Run, name As String) As String()
        ' Skip(1) drops the header line. Splitting with RemoveEmptyEntries and joining again
        ' collapses the column padding, so "P1    10.000" compares as "P1 10.000".
        Return File.ReadAllLines(Path.Combine(r.Folder, name)).Skip(1).Select(Function(l) String.Join(" ", l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).ToArray()
    End Function

    <Fact>
    Public Sub ConvertAxisThenPointsByAoeMakesValidRowsOnTheAlignment()
        Dim badRow = ""
        ' The file name is queued before Browse is clicked, because that click opens the file
        ' dialog. Row index 2 is the third data row (P3), and the form's title then shows that
        ' row's error, with rows numbered from 1.
        OnDialog(Of TalbeTia.frmPointsByAlignmentStaOffset)(Sub(f)
                                                                f.ComboAlignment.SelectedIndex = 0
                                                                SaveAs("pts.csv")
                                                                f.cmdBrowse.PerformClick()
                                                                f.DataGridView1.ClearSelection()
                                                                f.DataGridView1.Rows(2).Selected = True
                                                                badRow = f.Text
                                                                f.cmdOK.PerformClick()
                                                            End Sub)
        ' P1 and P2 are valid. P3 has a station that is not a number, P4's station 500 lies past
        ' the 100-long axis, and P5 has too few fields, which makes the three rows left out.
        Dim csv = "Point,Station,Offset,Elevation,Description" & vbLf & "P1,10,5,101.5,top" & vbLf & "P2,30.5,-2,102" & vbLf & "P3,abc,0,1" & vbLf & "P4,500,0,1" & vbLf & "P5,7" & vbLf
        Dim r = Start("PLINE 0,0 100,0" & vbLf, "SYVIREX_ConvertAxis" & vbLf & "106" & vbLf & "Axis 1" & vbLf & "C3DILPointsByAOE" & vbLf & "SYVIREX_ConvertAxis" & vbLf & "106" & vbLf & "Axis 1" & vbLf,
                      New Dictionary(Of String, String) From {{"pts.csv", csv}})
        Assert.Equal({"ALIGNMENT ""Axis 1"" 0,0 100,0 layer=""0"""}, r.Objects("ALIGNMENT"))
        ' A positive offset lies right of the direction of travel. On the axis from 0,0 to 100,0,
        ' station 10 with offset 5 gives 10,-5, and station 30.5 with offset -2 gives 30.5,2. A
        ' missing description becomes empty.
        Assert.Equal({"COGOPOINT 1 ""P1"" 10,-5,101.5 ""top"" layer=""0""", "COGOPOINT 2 ""P2"" 30.5,2,102 """" layer=""0"""}, r.Objects("COGOPOINT"))
        Assert.Contains("2 points made, 3 rows left out.", r.Output)
        Assert.Contains("Alignment Axis 1 not made: the name is already used.", r.Output)
        Assert.Equal("Row 3 not valid: Station ""abc"" is not a number", badRow)
    End Sub

    <Fact>
    Public Sub PrbaReportsPointsByStationThenOffsetAndListsPointsOffTheAlignment()
        SaveAs("rep.txt")
        Dim r = Start("ALIGNMENT ""A"" 0,0 100,0" & vbLf & "COGOPOINT 1 ""C"" 50,1,0" & vbLf & "COGOPOINT 2 ""B"" 20,-3,0" & vbLf &
                      "COGOPOINT 3 ""Off"" 150,0,0" & vbLf & "COGOPOINT 4 ""A2"" 20,2,0" & vbLf & "COGOPOINT 5 ""Nine"" 9,0,0" & vbLf, "PRBA" & vbLf & "106" & vbLf & "ALL" & vbLf)
        ' Columns are name, X, Y, station and offset. Rows sort by station and then by offset, so
        ' at station 20 A2 (offset -2) comes before B (offset 3).
        Assert.Equal({"Nine 9.000 0.000 9.000 0.000", "A2 20.000 2.000 20.000 -2.000", "B 20.000 -3.000 20.000 3.000", "C 50.000 1.000 50.000 -1.000",
                      "Off 150.000 0.000 off the alignment"}, Report(r, "rep.txt"))
        Assert.Contains("Report written to", r.Output)
    End Sub

    <Fact>
    Public Sub SurfaceCompareGivesDifferencesAndTheirLargestSmallestAndMean()
        SaveAs("cmp.txt")
        Dim r = Start("TIN ""S"" 0,0,10 100,0,10 0,100,20 100,100,20" & vbLf & "COGOPOINT 1 ""H"" 50,50,16" & vbLf & "COGOPOINT 2 ""L"" 20,10,10.5" & vbLf &
                      "COGOPOINT 3 ""Out"" 200,200,0" & vbLf, "C3DILPointsVSSurfaceCompare" & vbLf & "106" & vbLf & "ALL" & vbLf)
        ' The surface is the plane z = 10 + y/10. H at 50,50 lies over 15, so its difference
        ' (point minus surface) is 1. L at 20,10 lies over 11, giving -0.5. The point off the
        ' surface is left out of the statistics, so the mean is (1 - 0.5) / 2 = 0.25.
        Assert.Equal({"H 50.000 50.000 16.000 15.000 1.000", "L 20.000 10.000 10.500 11.000 -0.500", "Out 200.000 200.000 0.000 off the surface",
                      "Largest difference 1.000 smallest -0.500 mean 0.250"}, Report(r, "cmp.txt"))
    End Sub

    <Fact>
    Public Sub RotatePointsByObjectsTurnsEachGroupPointToItsNearestObject()
        OnDialog(Of TalbeTia.frmRotatePointsByObjects)(Sub(f)
                                                           f.comboPointGroups.Text = "G"
                                                           f.cmdOK.PerformClick()
                                                       End Sub)
        ' P2 is 1 in plan from the line at elevation 50 and 12 from the one at 0: the nearest is found in plan.
        Dim r = Start("LINE 0,0,0 100,100,0" & vbLf & "LINE 200,0,50 200,100,50" & vbLf & "LINE 150,62,0 250,62,0" & vbLf & "ARC 0,300,0 50 0 3.14159265358979" & vbLf &
                      "COGOPOINT 1 ""P1"" 10,12,0" & vbLf & "COGOPOINT 2 ""P2"" 199,50,0" & vbLf & "COGOPOINT 3 ""P3"" 0,360,0" & vbLf &
                      "COGOPOINT 4 ""P4"" 10,12,0" & vbLf & "POINTGROUP ""G"" 1 2 3" & vbLf, "C3DILRotatePointsByObjects" & vbLf & "ALL" & vbLf)
        ' Substring strips the leading "COGOPOINT " and the layer suffix. P1 takes the 45-degree
        ' line's direction, 0.785398. P3 at 0,360 is nearest the top of the arc about 0,300, where
        ' the tangent runs at pi. P4 is not in group G and gets no rotation.
        Assert.Equal({"1 ""P1"" 10,12,0 """" rotation=0.785398", "2 ""P2"" 199,50,0 """" rotation=1.570796", "3 ""P3"" 0,360,0 """" rotation=3.141593",
                      "4 ""P4"" 10,12,0 """""}, r.Objects("COGOPOINT").Select(Function(l) l.Substring(10, l.IndexOf(" layer") - 10)))
        Assert.Contains("3 points turned.", r.Output)
    End Sub

    <Fact>
    Public Sub RotatePointsByAlignmentTurnsPointsToTheDirectionAtTheirStation()
        OnDialog(Of TalbeTia.frmRotatePointsbyAlignment)(Sub(f)
                                                             f.ComboAlign.Text = "A"
                                                             f.comboPointGroups.Text = "G"
                                                             f.cmdOK.PerformClick()
                                                         End Sub)
        Dim r = Start("ALIGNMENT ""A"" 0,0 100,100 100,200" & vbLf & "COGOPOINT 1 ""P1"" 40,45,0" & vbLf & "COGOPOINT 2 ""P2"" 95,150,0" & vbLf &
                      "COGOPOINT 3 ""P3"" -50,-60,0" & vbLf & "POINTGROUP ""G"" 1 2 3" & vbLf, "C3DILRotatePointsByAlignment" & vbLf)
        ' P1 projects onto the first leg, which runs at 45 degrees, and P2 onto the second leg,
        ' which runs at pi/2. P3 lies before the start, so it is off the alignment and keeps no
        ' rotation.
        Assert.Equal({"1 ""P1"" 40,45,0 """" rotation=0.785398", "2 ""P2"" 95,150,0 """" rotation=1.570796", "3 ""P3"" -50,-60,0 """""},
                     r.Objects("COGOPOINT").Select(Function(l) l.Substring(10, l.IndexOf(" layer") - 10)))
        Assert.Contains("2 points turned, 1 off the alignment left as they were.", r.Output)
    End Sub
End Class
