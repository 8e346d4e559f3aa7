' Test helper: runs the host program on a drawing and a typed script, as a user would.
Imports Autodesk.AutoCAD.DatabaseServices
Imports AcApp = Autodesk.AutoCAD.ApplicationServices.Application

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Run
    Public Output As String
    Public Database As Database
    Public Folder As String
    ''' <summary>The LIST lines of the drawing, without their handles.</summary>
    Public Function Objects(kind As String) As List(Of String)
        Return DrawingFile.List(Database).Select(Function(l) l.Substring(l.IndexOf(" "c) + 1)).Where(Function(l) l.StartsWith(kind & " ")).ToList()
    End Function
End Class

Public Module Session
    ''' <summary>Writes the drawing and any files into a new folder, then starts the host with the script as its input.</summary>
    Public Function Start(drawing As String, script As String, Optional files As Dictionary(Of String, String) = Nothing) As Run
        Dim folder = Path.Combine(Path.GetTempPath(), "apptest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "drawing.txt"), drawing)
        If files IsNot Nothing Then
            For Each f In files
                File.WriteAllText(Path.Combine(folder, f.Key), f.Value)
            Next
        End If
        Dim out As New StringWriter()
        Dim oldOut = Console.Out, oldIn = Console.In
        Console.SetOut(out)
        Console.SetIn(New StringReader(script.Replace(vbCrLf, vbLf)))
        Try
            Acad.Host.Main({Path.Combine(folder, "drawing.txt"), GetType(TalbeTia.RDVC3DILTools.SYVIREX_C3DIL_Tools).Assembly.Location})
        Finally
            Console.SetOut(oldOut)
            Console.SetIn(oldIn)
        End Try
        Return New Run With {.Output = out.ToString(), .Database = AcApp.DocumentManager.MdiActiveDocument.Database, .Folder = folder}
    End Function

    ''' <summary>When a form of type T shows, fills it and clicks through handle; call before the command.</summary>
    Public Sub OnDialog(Of T As Form)(handle As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   handle(f)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>True when each control lies inside its containers and nothing covers its middle, so a mouse can reach it.</summary>
    Public Function Reachable(ParamArray controls() As Control) As Boolean
        For Each c In controls
            Do While c.Parent IsNot Nothing
                If Not c.Parent.ClientRectangle.Contains(c.Bounds) OrElse c.Parent.GetChildAtPoint(New Drawing.Point(c.Left + c.Width \ 2, c.Top + c.Height \ 2)) IsNot c Then Return False
                c = c.Parent
            Loop
        Next
        Return True
    End Function
End Module
