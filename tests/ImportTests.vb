Imports System.Reflection
Imports TalbeTia
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Application

Public Class ImportTests
    ''' <summary>
    ''' P1 is separated by spaces and has a code, P2 is separated by commas and has none, and P3 has
    ''' only two numbers, so P3 is the one line skipped.
    ''' </summary>
    Private Const Reg As String = "P1 10 20 5.5 TREE" & vbLf & "P2,30,40,6" & vbLf & "P3 1 2" & vbLf
    ''' <summary>
    ''' Lines A and B each have two vertices. C has a Y that is not a number, so it is skipped.
    ''' </summary>
    Private Const Dis As String = "A 0 0 1" & vbLf & "A 10 0 2" & vbLf & "B 0 5 3" & vbLf & "B 10 5 4" & vbLf & "C 1 x 2" & vbLf
    ''' <summary>
    ''' xUnit creates a new instance for each test, so this list starts empty every time.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>One showing of the dialog per fill: fills it, clicks OK and keeps the text of the message box.</summary>
    Private Sub Dialogs(ParamArray fills() As Action(Of frmDisRegReader))
        ' If the form is still visible after the fill (that is, not cancelled), a handler for the
        ' message box is queued before OK is clicked. That handler reads the private msgbox_text,
        ' closes the box and, through recursion, queues the next fill. A cancelled showing queues
        ' nothing, so any later fills never run.
        If fills.Length = 0 Then Return
        OnDialog(Of frmDisRegReader)(
            Sub(f)
                fills(0)(f)
                If Not f.Visible Then Return
                OnDialog(Of Form)(Sub(m)
                                      Messages.Add(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m))
                                      m.Close()
                                      Dialogs(fills.Skip(1).ToArray())
                                  End Sub)
                f.cmdOK.PerformClick()
            End Sub)
    End Sub

    Private Shared Function Here(name As String) As String
        ' This runs when the dialog shows, after Start has opened the drawing, so the path
        ' resolves beside that drawing file.
        Return Path.Combine(Path.GetDirectoryName(AcApp.DocumentManager.MdiActiveDocument.Database.Filename), name)
    End Function

    ''' <summary>Answers the next file dialog with this name (into the drawing's folder).</summary>
    Private Shared Sub AnswerFile(name As String)
        OnDialog(Of frmGetFile)(Sub(g)
                                    g.txtFileName.Text = name
                                    g.cmdOK.PerformClick()
                                End Sub)
    End Sub

    Private Shared Function Cmds(n As Integer) As String
        ' Repeats the import command once for each dialog showing that Dialogs handles.
        Return String.Concat(Enumerable.Repeat("SYVIREX_ImportDisReg" & vbLf, n))
    End Function

    <Fact>
    Public Sub ImportsTheRegFileChosenWithItsButtonAsPointsOnATypedLayer()
        Dim reach As Boolean
        Dialogs(Sub(f)
                    reach = Reachable(f.ComboRegLayer)
                    ' Emptying the DIS path leaves only the REG file. The file answer is queued
                    ' before Button1 is clicked, because the click opens the file dialog.
                    f.txtDisFile.Text = ""
                    AnswerFile("pts.reg")
                    f.Button1.PerformClick()
                    f.optRegAsPoint.PerformClick()
                    f.ComboRegLayer.Text = "SURVEY"
                End Sub)
        Dim r = Start("LINE 0,0,0 1,1,0" & vbLf, Cmds(1) & "LIST" & vbLf, New Dictionary(Of String, String) From {{"pts.reg", Reg}})
        Assert.True(reach)
        Assert.Equal({"POINT 10,20,5.5 layer=""SURVEY""", "POINT 30,40,6 layer=""SURVEY"""}, r.Objects("POINT"))
        Assert.Contains("LAYER ""SURVEY""", r.Output)
        Assert.Contains("1 line(s) skipped", Messages.Single())
    End Sub

    <Fact>
    Public Sub RegAsCivil3DPointsKeepsNameElevationAndCodeAndTheNextShowingRestoresTheSettings()
        Dim shown As String = Nothing
        Dialogs(Sub(f)
                    f.txtDisFile.Text = ""
                    f.txtRegFile.Text = Here("pts.reg")
                    f.optRegAsC3DPoint.PerformClick()
                    f.ComboRegLayer.Text = "0"
                End Sub,
                Sub(f)
                    ' The second showing reads back what the first left (the Civil 3D option, the
                    ' REG path and the empty DIS path), then cancels.
                    shown = f.optRegAsC3DPoint.Checked & "|" & f.optRegAsPoint.Checked & "|" & f.txtRegFile.Text & "|" & f.txtDisFile.Text
                    f.cmdCancel.PerformClick()
                End Sub)
        Dim r = Start("", Cmds(2), New Dictionary(Of String, String) From {{"pts.reg", Reg}})
        Assert.Equal("True|False|" & Path.Combine(r.Folder, "pts.reg") & "|", shown)
        ' Points are numbered from 1 and keep the REG name, elevation and code. P2 has no code, so
        ' its description is empty.
        Assert.Equal({"COGOPOINT 1 ""P1"" 10,20,5.5 ""TREE"" layer=""0""", "COGOPOINT 2 ""P2"" 30,40,6 """" layer=""0"""}, r.Objects("COGOPOINT"))
    End Sub

    <Fact>
    Public Sub EachDisOptionMakesItsObjectsAndADisNameIsImportedBeforeTheRegFile()
        Dim opt = Function(pick As Func(Of frmDisRegReader, RadioButton), layer As String) _
            New Action(Of frmDisRegReader)(Sub(f)
                                               f.txtRegFile.Text = Here("pts.reg")
                                               AnswerFile("lines.DIS")
                                               f.Button2.PerformClick()
                                               pick(f).PerformClick()
                                               f.ComboDisLayer.Text = layer
                                           End Sub)
        ' Four showings, one for each DIS option, each on its own layer.
        Dialogs(opt(Function(f) f.optDisAs2DPoly, "L2"), opt(Function(f) f.optDisAs3DPoly, "L3"),
                opt(Function(f) f.optDisAsPoint, "LP"), opt(Function(f) f.optDisAsC3DPoint, "LC"))
        Dim r = Start("", Cmds(4), New Dictionary(Of String, String) From {{"lines.DIS", Dis}, {"pts.reg", Reg}})
        ' A 2D polyline takes its first vertex's elevation, so B's second vertex 10,5,4 becomes
        ' 10,5,3.
        Assert.Equal({"PLINE2D 0,0,1 10,0,1 layer=""L2""", "PLINE2D 0,5,3 10,5,3 layer=""L2"""}, r.Objects("PLINE2D"))
        Assert.Equal({"PLINE3D 0,0,1 10,0,2 layer=""L3""", "PLINE3D 0,5,3 10,5,4 layer=""L3"""}, r.Objects("PLINE3D"))
        Assert.Equal({"POINT 0,0,1 layer=""LP""", "POINT 10,0,2 layer=""LP""", "POINT 0,5,3 layer=""LP""", "POINT 10,5,4 layer=""LP"""}, r.Objects("POINT"))
        Assert.Equal({"COGOPOINT 1 """" 0,0,1 """" layer=""LC""", "COGOPOINT 2 """" 10,0,2 """" layer=""LC""", "COGOPOINT 3 """" 0,5,3 """" layer=""LC""", "COGOPOINT 4 """" 10,5,4 """" layer=""LC"""}, r.Objects("COGOPOINT"))
        ' Each message reports the DIS file first, followed by its one skipped line.
        Assert.All(Messages, Sub(m) Assert.Contains(".DIS file successfully imported" & vbCrLf & "1 line(s) skipped", m))
    End Sub

    <Fact>
    Public Sub CancelImportsNothing()
        Dialogs(Sub(f)
                    f.txtDisFile.Text = ""
                    f.txtRegFile.Text = Here("pts.reg")
                    f.cmdCancel.PerformClick()
                End Sub)
        ' Cancel hides the form, so Dialogs queues no message handler and the command adds
        ' nothing.
        Dim r = Start("", Cmds(1) & "LIST" & vbLf, New Dictionary(Of String, String) From {{"pts.reg", Reg}})
        Assert.Empty(r.Objects("POINT"))
        Assert.Empty(r.Objects("COGOPOINT"))
        Assert.Empty(Messages)
    End Sub
End Class
