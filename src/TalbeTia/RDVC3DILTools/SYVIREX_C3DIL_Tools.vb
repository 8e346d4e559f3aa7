Imports System

Imports System.Windows.Forms
Imports System.Drawing
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports AcAp = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.Geometry
Imports AcGeom = Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.Civil.DataShortcuts
Imports System.Windows

Namespace TalbeTia.RDVC3DILTools
 ''' <summary>
 ''' Implementing IExtensionApplication makes AutoCAD call Initialize when the assembly loads and
 ''' Terminate when it unloads. Each CommandMethod sub becomes a command that can be typed at the
 ''' command line.
 ''' </summary>
 Public Class SYVIREX_C3DIL_Tools
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication

#Region "Procedures"

    Private strCLFolder As String
    Private clScriptWritter As clWriteScriptFile
    Private lCounter1 As Long

    ''' <summary>
    ''' AutoCAD creates one instance of this class per document for instance command methods. The
    ''' fields above are therefore kept per drawing, while this Shared value is common to all open
    ''' drawings.
    ''' </summary>
    Private Shared UnitsScaleFactor As Double

    ''' <summary>
    ''' Runs once at load, before any command. It is empty, so commands cannot rely on setup done
    ''' here.
    ''' </summary>
    Public Sub Initialize() Implements IExtensionApplication.Initialize

    End Sub

    Public Sub Terminate() Implements IExtensionApplication.Terminate

    End Sub
#Region "Whrite text"

    <CommandMethod("SYVIREX_MScale")>
    Public Sub MetricScale()
        Dim ed As Editor = AcAp.DocumentManager.MdiActiveDocument.Editor
        Dim opt As New PromptIntegerOptions(vbLf & "Scale 1:")
        opt.AllowZero = False
        opt.AllowNegative = False
        Dim res As PromptIntegerResult = ed.GetInteger(opt)
        If res.Status <> PromptStatus.OK Then
            ed.WriteMessage(vbLf & "No scale given." & vbLf)
            Exit Sub
        End If

        UnitsScaleFactor = res.Value / 1000
        WriteScaleText()
    End Sub

    <CommandMethod("SYVIREX_MScale2")>
    Public Sub MetricScale2()
        If UnitsScaleFactor = 0 Then
            AcAp.DocumentManager.MdiActiveDocument.Editor.WriteMessage(vbLf & "No scale kept yet: run SYVIREX_MScale first." & vbLf)
            Exit Sub
        End If
        WriteScaleText()
    End Sub

    ''' <summary>
    ''' Writes "1:n" for the kept scale at a picked point, 2.5 drawing units high at 1:1000.
    ''' </summary>
    Private Sub WriteScaleText()
        Dim doc As Document = AcAp.DocumentManager.MdiActiveDocument
        Dim res As PromptPointResult = doc.Editor.GetPoint(vbLf & "Text position:")
        If res.Status <> PromptStatus.OK Then
            doc.Editor.WriteMessage(vbLf & "No point given." & vbLf)
            Exit Sub
        End If

        Dim txt As New DBText()
        txt.Position = res.Value
        txt.Height = 2.5 * UnitsScaleFactor
        txt.TextString = "1:" & Math.Round(UnitsScaleFactor * 1000)
        AddToModelSpace(txt)
    End Sub
#End Region

    <CommandMethod("SYVIREX_SurfFromdisReg")>
    Public Sub SurfFromdisReg()

    End Sub

    <CommandMethod("SYVIREX_ImportDisReg")>
    Public Sub ImportDisReg()
    End Sub

    ''' <summary>
    ''' Both attributes register names for the same sub. Renaming either one changes what users and
    ''' scripts must type.
    ''' </summary>
    <CommandMethod("C3DILEXPORTREGDIS"), CommandMethod("SYVIREX_EXPORTREGDIS")>
    Public Sub C3DILEXPORTREGDIS()

    End Sub
    <CommandMethod("MAKEDIS")>
    Public Sub C3DILMAKEDIS()

    End Sub
    <CommandMethod("SYVIREX_Surface2Dis")>
    Public Sub Surface2Dis()
    End Sub

    <CommandMethod("SYVIREX_SurfaceBou")>
    Public Sub SurfaceBou()

    End Sub
    <CommandMethod("SYVIREX_SurfacePointsAnnotation1")>
    Public Sub SurfacePointsAnnotation1()

    End Sub

    <CommandMethod("SYVIREX_PGroup2REG")>
    Public Sub PGroup2REG()

    End Sub

    <CommandMethod("C3DILPointsByAOE")>
    Public Sub PointsByAoe()

    End Sub

    ''' <summary>
    ''' PRBA is a short alias for the longer command name and runs the same code.
    ''' </summary>
    <CommandMethod("C3DILReportPointsByAlingment"), CommandMethod("PRBA")>
    Public Sub C3DILPoRrep_LS_Offs()

    End Sub


    <CommandMethod("C3DILPointsVSSurfaceCompare")>
    Public Sub PointAndSurfaceElevation()

    End Sub

    <CommandMethod("C3DILRotatePointsByObjects")>
    Public Sub RotatePointsByObjects()
    End Sub

    <CommandMethod("C3DILRotatePointsByAlignment")>
    Public Sub RotatePointsByAlignment()

    End Sub

    <CommandMethod("SYVIREX_ConvertAxis")>
    Public Sub ConvertAxis()



    End Sub


    <CommandMethod("SYVIREX_CLElev")>
    Public Sub CLElev()
    End Sub

    <CommandMethod("SYVIREX_FastProfiles")>
    Public Sub FastProfiles()
    End Sub
    <CommandMethod("SYVIREX_PLine2Plof")>
    Public Sub PLine2Plof()
    End Sub
    <CommandMethod("SYVIREX_SYVIREXJunctions")>
    Public Sub SYVIREXJunctions()
    End Sub

    <CommandMethod("SYVIREX_RoadElevations")>
    Public Sub RoadElevations()
        Dim frm As New SurfaceDesignDialogs.DesignOptionsForm
        AcAp.ShowModalDialog(frm)
        Dim surfaces = TinVolume.TinVolumeForm.SurfacesOf(GetType(Autodesk.Civil.DatabaseServices.TinSurface))
        Dim des = surfaces.FirstOrDefault(Function(s) s.Name = frm.comboDesign.Text)
        Dim eg = surfaces.FirstOrDefault(Function(s) s.Name = frm.comboEG.Text)
        If des Is Nothing OrElse eg Is Nothing Then
            ActiveEditor.WriteMessage(vbLf & "Choose both the design and the existing surface." & vbLf)
            Exit Sub
        End If
        Do
            Dim res As PromptPointResult = ActiveEditor.GetPoint(vbLf & "Point for the levels (Enter to end):")
            If res.Status <> PromptStatus.OK Then Exit Do
            Dim dz, ez As Double
            Try
                dz = des.FindElevationAtXY(res.Value.X, res.Value.Y)
                ez = eg.FindElevationAtXY(res.Value.X, res.Value.Y)
            Catch ex As Autodesk.Civil.PointNotOnEntityException
                ActiveEditor.WriteMessage(vbLf & "The point is off a surface." & vbLf)
                Continue Do
            End Try
            Dim values As New List(Of String)
            If frm.chkDes.Checked Then values.Add(Format(dz, "0.00"))
            If frm.chkExist.Checked Then values.Add(Format(ez, "0.00"))
            If frm.chkDiff.Checked Then values.Add(Format(dz - ez, "0.00"))
            GridTools.GridSettingsForm.WriteValues(res.Value, 0, "0", values)
        Loop
    End Sub

    ''' <summary>
    ''' UsePickSet lets the command use objects the user selected before starting it.
    ''' </summary>
    <CommandMethod("SYVIREX_CrossSectionLabels", CommandFlags.UsePickSet)>
    Public Sub CrossSectionLabels()
    End Sub

    <CommandMethod("SYVIREX_Objects2Sections")>
    Public Sub Objects2Sections()
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_on")>
    Public Sub SubAssemblieFillShow_On()




    End Sub

    <CommandMethod("SYVIREX_SubAssemblieFillShow_off")>
    Public Sub SubAssemblieFillShow_off()

    End Sub


    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_on")>
    Public Sub SubAssemblieMarkerShow_On()

    End Sub

    <CommandMethod("SYVIREX_SubAssemblieMarkerShow_off")>
    Public Sub SubAssemblieMarkerShow_off()

        ' A new instance is created on every run, so nothing set here carries over to the next
        ' run.
        Dim cls1_SubAssemblieVisibility As New cls1_SubAssemblieVisibility
        cls1_SubAssemblieVisibility.SetVisibility = False
    End Sub

    <CommandMethod("SYVIREX_SubAssemblieLinks_bylayer")>
    Public Sub SubAssemblieLinks_bylayer()
    End Sub

    ''' <summary>
    ''' Two command names map to one sub. Keep both so existing scripts keep working.
    ''' </summary>
    <CommandMethod("SYVIREX_TINVolumeGridAnnon"), CommandMethod("SYVIREX_CompVolGridAnnot")>
    Public Sub CompVolGridAnnot()
        AcAp.ShowModalDialog(New GridTools.GridSettingsForm)
    End Sub
    <CommandMethod("SYVIREX_CompVolAnnot"), CommandMethod("SYVIREX_TINVolumeTriangAnnon")>
    Public Sub CompVolAnnot()
        AcAp.ShowModalDialog(New TinVolume.TinVolumeForm)
    End Sub
    <CommandMethod("SYVIREX_GRIDVolumeGridAnnon"), CommandMethod("SYVIREX_GridAnnot")>
    Public Sub GridVolumeSurfaceAnnot()
        Dim frm As New GridTools.GridSettingsForm
        frm.VolumeType = GetType(Autodesk.Civil.DatabaseServices.GridVolumeSurface)
        AcAp.ShowModalDialog(frm)
    End Sub

    <CommandMethod("SYVIREX_ViewGridAnnot")>
    Public Sub ViewportCoordinatesGrid()
        Dim cls1_ViewportCoordinatesGrid As New cls1_ViewportCoordinatesGrid()

    End Sub

#End Region



End Class
End Namespace
