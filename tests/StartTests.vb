Imports System.Reflection

''' <summary>
''' Runs the scale and loading commands from typed scripts and checks the TEXT objects and console
''' messages the host leaves behind. MScale2 reuses a scale kept in a shared field. Test
''' parallelization is off, and that field lives for the whole process, so the test that needs no
''' kept scale clears UnitsScaleFactor by reflection before it starts.
''' </summary>
Public Class StartTests
    Private Const Drawing As String = "LINE 0,0,0 10,0,0" & vbLf

    <Fact>
    Public Sub MScaleWritesTheScaleTextAndMScale2RepeatsIt()
        ' MScale takes the scale 500 and the point 5,5. MScale2 asks only for a point, so both
        ' texts read 1:500.
        Dim r = Start(Drawing, "SYVIREX_MScale" & vbLf & "500" & vbLf & "5,5" & vbLf & "SYVIREX_MScale2" & vbLf & "20,20" & vbLf)
        Assert.Equal({"TEXT 5,5,0 1.25 ""1:500"" layer=""0""", "TEXT 20,20,0 1.25 ""1:500"" layer=""0"""}, r.Objects("TEXT"))
    End Sub

    <Fact>
    Public Sub MScaleRefusesAScaleOfZeroAndEndsOnEnter()
        Dim r = Start(Drawing, "SYVIREX_MScale" & vbLf & "0" & vbLf & vbLf)
        Assert.Contains("Value out of range.", r.Output)
        Assert.Contains("No scale given.", r.Output)
        Assert.Empty(r.Objects("TEXT"))
    End Sub

    <Fact>
    Public Sub MScale2WithNoScaleKeptWritesNothing()
        GetType(TalbeTia.RDVC3DILTools.SYVIREX_C3DIL_Tools).GetField("UnitsScaleFactor", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 0.0)
        Dim r = Start(Drawing, "SYVIREX_MScale2" & vbLf & "1,1" & vbLf)
        Assert.Contains("No scale kept yet", r.Output)
        Assert.Empty(r.Objects("TEXT"))
    End Sub

    <Fact>
    Public Sub LoadingCallsInitializeAndRegistersEveryCommandNameAndAlias()
        Dim r = Start(Drawing, "prba" & vbLf & vbLf & "SYVIREX_EXPORTREGDIS_X" & vbLf)
        Assert.DoesNotContain("Unknown command ""PRBA""", r.Output)
        Assert.Contains("Unknown command ""SYVIREX_EXPORTREGDIS_X""", r.Output)
    End Sub
End Class
