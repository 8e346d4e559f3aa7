Imports Autodesk.AutoCAD.DatabaseServices
Imports GridBlockDesigner

Public Class ViewportGridTests
    ' Paper 50..250 x 50..150 at scale 2 onto model 970..1070 x 1985..2035.
    Private Const Vp As String = "VIEWPORT 150,100,0 200 100 1020,2010 50 space=paper" & vbLf

    ''' <summary>
    ''' The form must be queued before Start, because Start blocks until the host ends. The interval
    ''' and a cross size of 10 are filled in before the grid button is clicked.
    ''' </summary>
    Private Function Grid(drawing As String, interval As String) As Run
        OnDialog(Of GridBlockForm)(Sub(f)
                                       f.txtInterval.Text = interval
                                       f.txtSize.Text = "10"
                                       f.cmdGridBlock.PerformClick()
                                   End Sub)
        Return Start(drawing, "SYVIREX_ViewGridAnnot" & vbLf & "106" & vbLf)
    End Function

    <Fact>
    Public Sub GridBlockDrawsCrossesAndCoordinatesInPaperSpace()
        Dim r = Grid(Vp, "50")
        Assert.Contains("2 grid crosses drawn.", r.Output)
        ' At scale 2, node E=1000 N=2000 maps to paper x = 50 + 30*2 = 110 and y = 50 + 15*2 = 80,
        ' and E=1050 lands at 210. Each cross arm spans 5 either way.
        Assert.Equal({"LINE 105,80,0 115,80,0 layer=""0"" space=paper", "LINE 110,75,0 110,85,0 layer=""0"" space=paper",
                      "LINE 205,80,0 215,80,0 layer=""0"" space=paper", "LINE 210,75,0 210,85,0 layer=""0"" space=paper"}, r.Objects("LINE"))
        ' The E label sits 1.25 right of and above the node; the N label is 5 lower.
        Assert.Equal({"TEXT 111.25,81.25,0 2.5 ""E=1000"" layer=""0"" space=paper", "TEXT 111.25,76.25,0 2.5 ""N=2000"" layer=""0"" space=paper"}, r.Objects("TEXT").Take(2))
    End Sub

    <Fact>
    Public Sub GridTakesEveryMultipleInTheShownAreaEdgesAndNegativesIncluded()
        ' Model -100..100 x -50..50 at scale 0.5.
        Dim r = Grid("VIEWPORT 0,0,0 100 50 0,0 100 space=paper" & vbLf, "50")
        ' There are five multiples of 50 in -100..100 and three in -50..50, giving 15 crosses.
        ' E=-100 at the edge maps to paper x -50, and its label to -48.75.
        Assert.Contains("15 grid crosses drawn.", r.Output)
        Assert.Contains("TEXT -48.75,26.25,0 2.5 ""E=-100"" layer=""0"" space=paper", r.Objects("TEXT"))
        ' x 975..1065 and y 1995..2025 at 15.
        Assert.Contains("21 grid crosses drawn.", Grid(Vp, "15").Output)
    End Sub

    <Fact>
    Public Sub NorthBlockIsPlacedAtThePickedPoint()
        OnDialog(Of GridBlockForm)(Sub(f) f.cmdNorthBlock.PerformClick())
        Dim r = Start(Vp & "BLOCK ""Bn_Il_NORTH""" & vbLf, "SYVIREX_ViewGridAnnot" & vbLf & "106" & vbLf & "30,40" & vbLf)
        Assert.Equal({"INSERT ""Bn_Il_NORTH"" 30,40,0 layer=""0"" space=paper"}, r.Objects("INSERT"))
    End Sub

    <Fact>
    Public Sub WithoutTheNorthBlockOrAPickNothingIsDrawn()
        ' The missing block is reported even though a point is typed. In the second run, Exit ends
        ' the command, so the script needs no point.
        OnDialog(Of GridBlockForm)(Sub(f) f.cmdNorthBlock.PerformClick())
        Dim r = Start(Vp, "SYVIREX_ViewGridAnnot" & vbLf & "106" & vbLf & "30,40" & vbLf)
        Assert.Contains("The drawing has no block Bn_Il_NORTH.", r.Output)
        OnDialog(Of GridBlockForm)(Sub(f) f.cmdExit.PerformClick())
        r = Start(Vp, "SYVIREX_ViewGridAnnot" & vbLf & "106" & vbLf)
        Assert.Contains("No block chosen.", r.Output)
        Assert.Equal(2, DrawingFile.List(r.Database).Count)
    End Sub
End Class
