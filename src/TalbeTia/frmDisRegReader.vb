Option Compare Text
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Namespace TalbeTia
''' <summary>
''' Dialog that imports one survey file per OK click into the active drawing. A .DIS file becomes
''' polylines or points, and a .REG file becomes points. Its choices and file paths are stored as
''' settings and restored when the form loads.
''' </summary>
Public Class frmDisRegReader

    ''' <summary>
    ''' Holds PtRegPreserve3DPoint or PtRegPreservePoint, as set by the two REG option handlers.
    ''' RegtoObjects compares it with PtRegPreserve3DPoint to choose a plain DBPoint over a COGO
    ''' point, and cmdOK_Click saves it for the next load.
    ''' </summary>
    Private cTypeRegPreserves As String
    ''' <summary>
    ''' Passed to ReadDis or ReadReg during an import, then shown as the skipped-line count in the
    ''' OK report.
    ''' </summary>
    Private iSkipped As Integer

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim report As String = String.Empty

        Dim Itype As Integer

        ' Keeps all but the last 7 characters of g_loggedOnPath; a 30-character path gives 23. A
        ' path shorter than 7 characters makes Left raise an argument error.
        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        Itype = ptNull
        ' Option Compare Text makes this match "dis" in any case. Each click imports one file: a
        ' name ending in dis goes to the .DIS import, and anything else goes to the .REG import.
        If VB.Right(Me.txtDisFile.Text, 3) = "dis" Then
            Call DistoObjects(Me.txtDisFile.Text, Itype, Me.ComboDisLayer.Text)
            report = report & "Red-Line .DIS file successfully imported" & vbCrLf
        Else
            Call RegtoObjects(Me.txtRegFile.Text, Itype, Me.ComboRegLayer.Text)
            report = report & "Prospector .REG file successfully imported" & vbCrLf
        End If
        report = report & iSkipped & " line(s) skipped" & vbCrLf

        ' These settings are written only after the import call returns. An exception during the
        ' import leaves the previously saved values in place.
        modGeneral.SaveSetting("TalbeTia", "RegRed", "TypeRegPreserve", Me.cTypeRegPreserves)
        modGeneral.SaveSetting("TalbeTia", "RegRed", "Reg File", Me.txtRegFile.Text)
        modGeneral.SaveSetting("TalbeTia", "RegRed", "Dis File", Me.txtDisFile.Text)

        ' Hide rather than Close keeps the instance, its options and its combo contents for the
        ' next showing.
        Me.Hide()

        MsgBox(report, MsgBoxStyle.Information, "SYVIREX Civil3D IL Tools 2013")
    End Sub

    Private Sub frmDisRegReader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cRec As String
        Dim cFile As String

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        ' The transaction is never committed. It only reads the layer table, so disposing it loses
        ' nothing.
        Using tr As Transaction = RDVC3DILTools.ActiveDatabase.TransactionManager.StartTransaction()
            ' Each layer name goes into both combos, so the two lists always hold the same layers
            ' in layer-table order.
            For Each id As ObjectId In CType(tr.GetObject(RDVC3DILTools.ActiveDatabase.LayerTableId, OpenMode.ForRead), LayerTable)
                Me.ComboRegLayer.Items.Add(CType(tr.GetObject(id, OpenMode.ForRead), LayerTableRecord).Name)
                Me.ComboDisLayer.Items.Add(CType(tr.GetObject(id, OpenMode.ForRead), LayerTableRecord).Name)
            Next
        End Using
        ' Passing optDisAs2DPoly as sender makes 2D polyline the default DIS choice and unchecks
        ' every other button in Picture2.
        Call optDis_Click(Me.optDisAs2DPoly, New System.EventArgs())

        ' With no stored value, the default PtRegPreserve3DPoint selects the plain point option.
        cRec = modGeneral.GetSetting("TalbeTia", "RegRed", "TypeRegPreserve", PtRegPreserve3DPoint)
        ' Cleared here so that one of the two handlers below sets it. Any saved value other than
        ' "Point" selects the Civil 3D option.
        Me.cTypeRegPreserves = PtRegPreserveUnknown

        If cRec = PtRegPreserve3DPoint Then
            Call optRegAsPoint_Click(Me, New System.EventArgs())
        Else
            Call optRegAsC3DPoint_Click(Me, New System.EventArgs())
        End If

        'get file name
        cFile = modGeneral.GetSetting("TalbeTia", "RegRed", "Reg File", "")
        ' An empty saved name leaves the designer text unchanged.
        If cFile <> "" Then
            Me.txtRegFile.Text = cFile
        End If

        cFile = modGeneral.GetSetting("TalbeTia", "RegRed", "Dis File", "")
        If cFile <> "" Then
            Me.txtDisFile.Text = cFile
        End If


    End Sub

    Private Sub optRegAsPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRegAsPoint.Click
        'prosector reg is to import as 3d Point with layer

        Me.optRegAsPoint.Checked = True
        ' AutoCheck is off on both buttons, so each handler sets both states itself to keep
        ' exactly one checked.
        Me.optRegAsC3DPoint.Checked = False

        Me.cTypeRegPreserves = PtRegPreserve3DPoint
    End Sub

    Private Sub optRegAsC3DPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRegAsC3DPoint.Click
        Me.optRegAsPoint.Checked = False
        Me.optRegAsC3DPoint.Checked = True

        Me.cTypeRegPreserves = PtRegPreservePoint
    End Sub

    Private Sub optDis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDisAs2DPoly.Click, optDisAs3DPoly.Click, optDisAsPoint.Click, optDisAsC3DPoint.Click
        ' Every control inside Picture2 must be a RadioButton, because the loop variable's type
        ' forces a cast on each item.
        For Each opt As RadioButton In Me.Picture2.Controls
            ' Only the control that raised the click stays checked. If sender is not one of these
            ' buttons, all of them end up cleared.
            opt.Checked = opt Is sender
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        'open the file as diskfile

        'get file name
        On Error Resume Next

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        ' The DIS file is picked only when V7_Check_For_AutoCAD2008 returns True. Otherwise the
        ' click changes nothing except cAppPath.
        If V7_Check_For_AutoCAD2008() = True Then
            Dim cFile As String = VbCompatibility.VbCompatHelpers.ShowFileOpenDialog("DIS files (*.dis)|*.dis")
            ' A cancelled dialog returns an empty string, which leaves txtDisFile and the drawing
            ' untouched.
            If cFile = "" Then
                Exit Sub
            End If
            Me.txtDisFile.Text = cFile
            Call RemoveREGOBJILT()
        End If

    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        Dim cFile As String = VbCompatibility.VbCompatHelpers.ShowFileOpenDialog("REG files (*.reg)|*.reg")
        ' A cancelled dialog returns an empty string, and the old path stays in place.
        If cFile <> "" Then Me.txtRegFile.Text = cFile
    End Sub

    ''' <summary>
    ''' cLayer is ByRef, and the caller passes ComboDisLayer.Text, so VB writes the name returned by
    ''' EnsureLayer back into that combo.
    ''' </summary>
    Public Sub DistoObjects(ByRef cFileName As String, ByRef Itype As Short, Optional ByRef cLayer As String = "")
        Dim lines As List(Of SurveyLine) = ReadDis(cFileName, iSkipped)
        cLayer = RDVC3DILTools.EnsureLayer(cLayer)
        ' The bar advances one step per survey line, not per vertex, so it reaches Maximum after
        ' the last line.
        Me.pb1.Maximum = lines.Count
        For Each l As SurveyLine In lines
            If Me.optDisAs3DPoly.Checked Then
                AddOnLayer(New Polyline3d(Poly3dType.SimplePoly, l.Vertices, False), cLayer)
            ElseIf Me.optDisAs2DPoly.Checked Then
                ' The whole 2D polyline takes the first vertex's Z as its elevation. For example,
                ' vertices at Z 10 and 12 give elevation 10. This needs at least one vertex.
                AddOnLayer(New Polyline2d(Poly2dType.SimplePoly, l.Vertices, l.Vertices(0).Z, False, 0, 0, Nothing), cLayer)
            Else
                For Each p As Point3d In l.Vertices
                    ' Both point options give one point per vertex. COGO points made from a DIS
                    ' file get an empty name and description.
                    If Me.optDisAsPoint.Checked Then AddOnLayer(New DBPoint(p), cLayer) Else AddC3DPoint(p, "", "", cLayer)
                Next
            End If
            Me.pb1.Value += 1
        Next
    End Sub

    Public Sub RegtoObjects(ByRef cFileName As String, ByRef Itype As Short, Optional ByRef cLayer As String = "")
        Dim points As List(Of SurveyPoint) = ReadReg(cFileName, iSkipped)
        cLayer = RDVC3DILTools.EnsureLayer(cLayer)
        Me.pb1.Maximum = points.Count
        For Each sp As SurveyPoint In points
            ' Point name and code reach only COGO points. A DBPoint keeps just the location.
            If Me.cTypeRegPreserves = PtRegPreserve3DPoint Then AddOnLayer(New DBPoint(sp.Location), cLayer) Else AddC3DPoint(sp.Location, sp.Name, sp.Code, cLayer)
            Me.pb1.Value += 1
        Next
    End Sub

    ''' <summary>
    ''' The layer is set before the entity goes to model space, so it is never added on the current
    ''' layer.
    ''' </summary>
    Private Sub AddOnLayer(ByVal ent As Entity, ByVal cLayer As String)
        ent.Layer = cLayer
        RDVC3DILTools.AddToModelSpace(ent)
    End Sub

    Private Sub AddC3DPoint(ByVal p As Point3d, ByVal cName As String, ByVal cCode As String, ByVal cLayer As String)
        ' Add creates the COGO point at once. A separate write transaction then sets its name,
        ' description and layer, and those changes last only because of the Commit.
        Dim id As ObjectId = Autodesk.Civil.ApplicationServices.CivilApplication.ActiveDocument.CogoPoints.Add(p, True)
        Using tr As Transaction = RDVC3DILTools.ActiveDatabase.TransactionManager.StartTransaction()
            Dim cp As Autodesk.Civil.DatabaseServices.CogoPoint = tr.GetObject(id, OpenMode.ForWrite)
            cp.PointName = cName
            cp.RawDescription = cCode
            cp.Layer = cLayer
            tr.Commit()
        End Using
    End Sub

End Class
End Namespace
