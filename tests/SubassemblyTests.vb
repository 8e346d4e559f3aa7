''' <summary>
''' Toggles fill and marker display and link colours on two subassemblies, then compares their LIST
''' lines. The LIST in the middle of the script writes the state after the first command into the
''' output. Objects reads the final database after the second command.
''' </summary>
Public Class SubassemblyTests
    Private Const Drawing As String = "SUBASSEMBLY ""Lane"" linkcolor=1" & vbLf & "SUBASSEMBLY ""Curb"" fill=0 marker=0 linkcolor=5 layer=ASM" & vbLf

    ''' <summary>
    ''' Each two-character string holds Lane's flag, then Curb's. For example, Lines("10", "00", 1,
    ''' 5) expects Lane fill=1 marker=0 and Curb fill=0 marker=0. Lane's drawing line sets neither
    ''' flag, yet it lists as fill=1 marker=1.
    ''' </summary>
    Private Shared Function Lines(fill As String, marker As String, color1 As Integer, color2 As Integer) As String()
        Return {"SUBASSEMBLY ""Lane"" fill=" & fill(0) & " marker=" & marker(0) & " linkcolor=" & color1 & " layer=""0""",
                "SUBASSEMBLY ""Curb"" fill=" & fill(1) & " marker=" & marker(1) & " linkcolor=" & color2 & " layer=""ASM"""}
    End Function

    <Fact>
    Public Sub FillShowOffHidesEveryFillAndOnShowsThem()
        Dim r = Start(Drawing, "SYVIREX_SubAssemblieFillShow_off" & vbLf & "LIST" & vbLf & "SYVIREX_SubAssemblieFillShow_on" & vbLf)
        For Each l In Lines("00", "10", 1, 5)
            Assert.Contains(l, r.Output)
        Next
        Assert.Equal(Lines("11", "10", 1, 5), r.Objects("SUBASSEMBLY"))
        Assert.Contains("2 subassemblies changed.", r.Output)
    End Sub

    <Fact>
    Public Sub MarkerShowOnShowsEveryMarkerAndOffHidesThem()
        Dim r = Start(Drawing, "SYVIREX_SubAssemblieMarkerShow_on" & vbLf & "LIST" & vbLf & "SYVIREX_SubAssemblieMarkerShow_off" & vbLf)
        For Each l In Lines("10", "11", 1, 5)
            Assert.Contains(l, r.Output)
        Next
        Assert.Equal(Lines("10", "00", 1, 5), r.Objects("SUBASSEMBLY"))
    End Sub

    <Fact>
    Public Sub LinksByLayerSetsEveryLinkColourToByLayerAndLeavesOtherObjects()
        ' 256 is the ByLayer colour index. The LINE keeps color=1, so only subassembly links
        ' change.
        Dim r = Start(Drawing & "LINE 0,0,0 1,0,0 color=1" & vbLf, "SYVIREX_SubAssemblieLinks_bylayer" & vbLf)
        Assert.Equal(Lines("10", "10", 256, 256), r.Objects("SUBASSEMBLY"))
        Assert.Equal({"LINE 0,0,0 1,0,0 layer=""0"" color=1"}, r.Objects("LINE"))
    End Sub
End Class
