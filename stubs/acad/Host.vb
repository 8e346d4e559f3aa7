' Stand-in for the host program (AutoCAD with Civil 3D): opens a drawing file into the stand-in API,
' loads the plug-in (NETLOAD), calls Initialize, runs each command typed at "Command:" and calls
' Terminate at the end of input. Its own commands: LIST prints the drawing, SELECT sets the pick
' set, NETLOAD loads another plug-in.
'   acad.exe [drawing file] [plug-in dll]
Imports System.Reflection
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

Namespace Acad
    Public Class Host
        Private Shared ReadOnly Commands As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly Extensions As New List(Of IExtensionApplication)
        ''' <summary>Instance command methods get one object of their class per drawing.</summary>
        Private Shared ReadOnly PerDocument As New Dictionary(Of Tuple(Of Document, Type), Object)
        Private Shared ReadOnly Loaded As New HashSet(Of Assembly)

        <STAThread>
        Public Shared Sub Main(args As String())
            If args.Length > 0 Then
                Application.DocumentManager.Open(args(0))
                Console.WriteLine("Opened " & args(0))
            Else
                Application.DocumentManager.Add(New Database())
            End If
            Dim plugin = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.dll"))
            If IO.File.Exists(plugin) Then NetLoad(plugin)
            Do
                Console.Write("Command: ")
                Dim line = Console.In.ReadLine()
                If line Is Nothing Then Exit Do
                Console.WriteLine(line)
                line = line.Trim()
                If line = "" Then Continue Do
                If line.Equals("QUIT", StringComparison.OrdinalIgnoreCase) Then Exit Do
                RunCommand(line)
            Loop
            Console.WriteLine()
            Unload()
        End Sub

        ''' <summary>Loads a plug-in: calls Initialize on its IExtensionApplication classes and learns its commands.</summary>
        Public Shared Sub NetLoad(path As String)
            Dim asm = Assembly.LoadFrom(IO.Path.GetFullPath(path))
            If Not Loaded.Add(asm) Then Return
            If Loaded.Count = 1 Then AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf BesidePlugins
            For Each t In asm.GetTypes()
                If GetType(IExtensionApplication).IsAssignableFrom(t) AndAlso Not t.IsAbstract Then
                    Dim ext = CType(Activator.CreateInstance(t), IExtensionApplication)
                    ext.Initialize()
                    Extensions.Add(ext)
                End If
                For Each m In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
                    For Each a In m.GetCustomAttributes(Of CommandMethodAttribute)()
                        Commands(a.GlobalName) = m
                    Next
                Next
            Next
            Console.WriteLine("Loaded " & IO.Path.GetFileName(path) & ": " & Commands.Count & " commands")
        End Sub

        ''' <summary>An assembly a plug-in needs is looked for beside the loaded plug-ins, by name.</summary>
        Private Shared Function BesidePlugins(sender As Object, e As ResolveEventArgs) As Assembly
            Dim fileName As String = (New AssemblyName(e.Name)).Name & ".dll"
            For Each folder In Loaded.Select(Function(a) IO.Path.GetDirectoryName(a.Location)).Distinct()
                If IO.File.Exists(IO.Path.Combine(folder, fileName)) Then Return Assembly.LoadFrom(IO.Path.Combine(folder, fileName))
            Next
            Return Nothing
        End Function

        Public Shared Sub Unload()
            For Each ext In Extensions
                ext.Terminate()
            Next
            Extensions.Clear()
        End Sub

        Public Shared Sub RunCommand(name As String)
            Dim doc = Application.DocumentManager.MdiActiveDocument
            Select Case name.ToUpperInvariant()
                Case "LIST"
                    For Each l In DrawingFile.List(doc.Database)
                        Console.WriteLine(l)
                    Next
                    Return
                Case "SELECT"
                    Dim r = doc.Editor.GetSelection()
                    ' SELECT here leaves its objects as the pick set for the next command, while
                    ' AutoCAD's SELECT only makes them the Previous selection.
                    doc.Editor.SetImpliedSelection(If(r.Status = PromptStatus.OK, r.Value.GetObjectIds(), Nothing))
                    Return
                Case "NETLOAD"
                    Dim r = doc.Editor.GetString(New PromptStringOptions("File name:") With {.AllowSpaces = True})
                    If r.Status = PromptStatus.OK Then NetLoad(r.StringResult)
                    Return
            End Select
            Dim m As MethodInfo = Nothing
            If Not Commands.TryGetValue(name, m) Then
                Console.WriteLine("Unknown command """ & name.ToUpperInvariant() & """.")
                Return
            End If
            Dim target As Object = Nothing
            If Not m.IsStatic Then
                Dim k = Tuple.Create(doc, m.DeclaringType)
                If Not PerDocument.TryGetValue(k, target) Then
                    target = Activator.CreateInstance(m.DeclaringType)
                    PerDocument(k) = target
                End If
            End If
            Try
                m.Invoke(target, Nothing)
            Catch ex As TargetInvocationException
                Console.WriteLine("Command " & name.ToUpperInvariant() & " failed: " & ex.InnerException.Message)
            End Try
            ' The pick set is cleared after any command flagged UsePickSet, even when Redraw is
            ' also set; AutoCAD keeps the pick set for a command that carries Redraw.
            If m.GetCustomAttributes(Of CommandMethodAttribute)().Any(Function(a) a.Flags.HasFlag(CommandFlags.UsePickSet)) Then doc.Editor.SetImpliedSelection(Nothing)
        End Sub
    End Class
End Namespace
