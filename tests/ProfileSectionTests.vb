Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Public Class ProfileSectionTests
    ' Handles: 106 Main, 107 Cross, 108 Far, 109 EG (z = 105 + y/8, up to x=95), 10A Road, 10B Side, 10C PLINE3D, 10D-10F lines.
    Private Const Site As String = "ALIGNMENT ""Main"" 0,0 100,0 start=1000" & vbLf & "ALIGNMENT ""Cross"" 50,-30 50,30" & vbLf &
        "ALIGNMENT ""Far"" 0,200 100,200" & vbLf & "TIN ""EG"" -10,-40,100 95,-40,100 95,40,110 -10,40,110" & vbLf &
        "CORRIDOR ""Road"" ""Main""" & vbLf & "CORRIDOR ""Side"" ""Cross""" & vbLf & "PLINE3D 10,5,101 50,-2,103 150,0,105" & vbLf &
        "LINE 20,-10,0 20,10,0" & vbLf & "LINE 70,-10,0 70,10,0" & vbLf & "LINE 0,20,0 100,20,0" & vbLf

    <Fact>
    Public Sub CLElevWritesOneTextLinePerStationOnTheSurfaceAndAsksTheFolderOnce()
        ' Interval 30 on Main gives stations 0, 30, 60, 90 and the end at 100. x = 100 lies past
        ' the surface edge at 95, so four elevations are written. The empty line answers the
        ' folder prompt, which the second run does not ask again. On Cross, interval 50 gives 0,
        ' 50 and the end at 60, at y = -30, 20 and 30, where z = 105 + y/8 gives 101.25, 107.5 and
        ' 108.75.
        Dim r = Start(Site, "SYVIREX_CLElev" & vbLf & "106" & vbLf & "109" & vbLf & "30" & vbLf & vbLf & "SYVIREX_CLElev" & vbLf & "107" & vbLf & "109" & vbLf & "50" & vbLf)
        ' Each line is a script TEXT command: the insertion X,Y, height 2.5, rotation 0, then the
        ' elevation.
        Assert.Equal({"TEXT 0,0 2.5 0 105.00", "TEXT 30,0 2.5 0 105.00", "TEXT 60,0 2.5 0 105.00", "TEXT 90,0 2.5 0 105.00"}, File.ReadAllLines(Path.Combine(r.Folder, "Main_CL.scr")))
        Assert.Contains("4 elevations written to " & Path.Combine(r.Folder, "Main_CL.scr") & "; 1 stations off the surface.", r.Output)
        Assert.Equal({"TEXT 50,-30 2.5 0 101.25", "TEXT 50,20 2.5 0 107.50", "TEXT 50,30 2.5 0 108.75"}, File.ReadAllLines(Path.Combine(r.Folder, "Cross_CL.scr")))
        Assert.Single(Text.RegularExpressions.Regex.Matches(r.Output, "Folder for script files"))
    End Sub

    <Fact>
    Public Sub FastProfilesDrawsA3DPolylineOnTheSurfaceAlongEachCheckedCorridor()
        OnDialog(Of TalbeTia.frmFastProfiles)(Sub(f)
                                                  Assert.Equal("EG", f.ComboSurf.Text)
                                                  Assert.Equal({"Road", "Side"}, f.lstBox1.Items.Cast(Of String)())
                                                  f.Button1.PerformClick()
                                                  f.cmdOk.PerformClick()
                                              End Sub)
        Dim r = Start(Site, "SYVIREX_FastProfiles" & vbLf)
        ' Skip(1) drops the site's own 3D polyline.
        Dim pl = r.Objects("PLINE3D").Skip(1).ToList()
        Assert.Equal(2, pl.Count)
        ' Each alignment is sampled in 100 equal steps. Main's 100 units give steps of 1, and
        ' Cross's 60 give steps of 0.6, where z = 105 - 29.4/8 = 101.325. Main's samples at x = 96
        ' to 100 lie past the surface, which gives the five points off it.
        Assert.StartsWith("PLINE3D 0,0,105 1,0,105 2,0,105 ", pl(0))
        Assert.Contains(" 95,0,105 layer=", pl(0))
        Assert.StartsWith("PLINE3D 50,-30,101.25 50,-29.4,101.325 ", pl(1))
        Assert.Contains("2 3D polylines drawn; 5 sampled points off the surface.", r.Output)
    End Sub

    <Fact>
    Public Sub FastProfilesWithTheSelectionClearedDrawsNothing()
        OnDialog(Of TalbeTia.frmFastProfiles)(Sub(f)
                                                  f.Button1.PerformClick()
                                                  f.Button2.PerformClick()
                                                  f.cmdOk.PerformClick()
                                              End Sub)
        Dim r = Start(Site, "SYVIREX_FastProfiles" & vbLf)
        ' Only the site's own 3D polyline remains.
        Assert.Single(r.Objects("PLINE3D"))
        Assert.Contains("No surface or no corridor chosen.", r.Output)
    End Sub

    <Fact>
    Public Sub PLine2PlofMakesALayoutProfileAndSkipsAVertexOffTheAlignment()
        Dim r = Start(Site, "SYVIREX_PLine2Plof" & vbLf & "106" & vbLf & "10C" & vbLf)
        ' Vertex 10,5,101 projects to station 1000 + 10 and keeps its elevation of 101. Vertex
        ' 150,0,105 lies past the alignment's end and is skipped.
        Assert.Equal({"PROFILE ""Main Profile 1"" ""Main"" 1010,101 1050,103 layer=""0"""}, r.Objects("PROFILE"))
        Assert.Contains("2 PVIs; 1 vertices off the alignment skipped.", r.Output)
    End Sub

    <Fact>
    Public Sub JunctionsWritesOneTextPerCrossingAndNoneForAlignmentsThatDoNotCross()
        Dim r = Start(Site, "SYVIREX_SYVIREXJunctions" & vbLf & "106 107 108" & vbLf)
        ' Main and Cross meet at 50,0, which is 50 along Main from station 1000 and 30 along Cross
        ' from 50,-30. Far runs parallel at y = 200 and gives no crossing.
        Assert.Equal({"TEXT 50,0,0 2.5 ""Main 1050.00 / Cross 30.00"" layer=""0"""}, r.Objects("TEXT"))
        Assert.Contains("Main 1050.00 / Cross 30.00" & vbLf & "1 junctions found.", r.Output)
    End Sub

    <Fact>
    Public Sub Objects2SectionsMakesASampleLineWhereEachLineCrossesTheAlignment()
        Dim r = Start(Site, "SYVIREX_Objects2Sections" & vbLf & "106" & vbLf & "10D 10E 10F" & vbLf)
        ' Each crossing line becomes a sample line through its own ends, with the crossing point
        ' added between them, at the crossing's station. 10F runs parallel at y = 20.
        Assert.Equal({"SAMPLELINEGROUP ""Main Sections 1"" ""Main"" layer=""0""",
                      "SAMPLELINE ""SL-1"" ""Main Sections 1"" 20,-10 20,0 20,10 station=1020 layer=""0""",
                      "SAMPLELINE ""SL-2"" ""Main Sections 1"" 70,-10 70,0 70,10 station=1070 layer=""0"""}, r.Objects("SAMPLELINEGROUP").Concat(r.Objects("SAMPLELINE")))
        Assert.Contains("2 sample lines made in ""Main Sections 1""; 1 lines do not cross the alignment.", r.Output)
    End Sub

    <Fact>
    Public Sub CrossSectionLabelsUsesThePickSetElseAsks()
        Dim d = Site & "SAMPLELINEGROUP ""G"" ""Main""" & vbLf & "SAMPLELINE ""A"" ""G"" 20,-10 20,10" & vbLf & "SAMPLELINE ""B"" ""G"" 70,10 70,-10" & vbLf
        Dim r = Start(d, "SELECT" & vbLf & "111 10D" & vbLf & "SYVIREX_CrossSectionLabels" & vbLf & "SYVIREX_CrossSectionLabels" & vbLf & "ALL" & vbLf)
        Assert.Equal({"TEXT 20,-10,0 2.5 ""A 1020.00"" layer=""0""", "TEXT 20,-10,0 2.5 ""A 1020.00"" layer=""0""", "TEXT 70,10,0 2.5 ""B 1070.00"" layer=""0"""}, r.Objects("TEXT"))
        Assert.Single(Text.RegularExpressions.Regex.Matches(r.Output, "Select sample lines"))
    End Sub

    <Fact>
    Public Sub SamplingKeepsEndsAndCornersAndSpacesPointsByFactorAndArcAngle()
        Dim r = Start("LINE 0,0,0 10,0,0" & vbLf & "PLINE 0,0 10,0 10,5" & vbLf & "ARC 0,0,0 10 0 1.5707963267949" & vbLf & "CIRCLE 0,0,0 1" & vbLf & "PLINE3D 0,0,0 3,4,10" & vbLf, "")
        ' Handles 106 to 10A are the five curves in order. Each call samples one curve with a
        ' length factor and a largest arc angle in degrees.
        Dim pts = Function(h As Integer, factor As Double, angle As Double) CurveSampling.CurveSampler.GetSamplePoints(r.Database.GetObjectId(False, New Handle(h), 0), factor, angle).Select(Function(p) DrawingFile.Pt(p)).ToList()
        ' Factor 0.25 on the 10-long line gives steps of 2.5, with both ends included.
        Assert.Equal({"0,0,0", "2.5,0,0", "5,0,0", "7.5,0,0", "10,0,0"}, pts(&H106, 0.25, 5))
        ' The corner at 10,0 is kept as a sample point.
        Assert.Equal({"0,0,0", "2.5,0,0", "5,0,0", "7.5,0,0", "10,0,0", "10,2.5,0", "10,5,0"}, pts(&H107, 0.2, 5))
        ' The quarter arc of radius 10 is split every 30 degrees.
        Assert.Equal({"10,0,0", "8.660254,5,0", "5,8.660254,0", "0,10,0"}, pts(&H108, 0.5, 30))
        Dim circle = pts(&H109, 0.25, 5)
        ' A full circle at 5 degrees gives 72 steps, and the start point is repeated as the last.
        Assert.Equal(73, circle.Count)
        Assert.Equal(circle(0), circle(72))
        ' The 3D polyline is about 11.18 long; factor 0.5 halves it at 1.5,2,5.
        Assert.Equal({"0,0,0", "1.5,2,5", "3,4,10"}, pts(&H10A, 0.5, 5))
    End Sub
End Class
