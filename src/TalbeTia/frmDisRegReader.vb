Option Compare Text
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Namespace TalbeTia
Public Class frmDisRegReader

    Private cTypeRegPreserves As String

    Private Sub cmdOK_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles cmdOK.Click

        Dim tempString As String = String.Empty

        If V7_Check_For_AutoCAD2008() = True Then
        End If

        Dim Itype As Integer

        ' Keeps all but the last 7 characters of g_loggedOnPath; a 30-character path gives 23. A
        ' path shorter than 7 characters makes Left raise an argument error.
        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        Itype = ptNull
        ' Option Compare Text makes this match "dis" in any case. Each click imports one file: a
        ' name ending in dis goes to the .DIS import, and anything else goes to the .REG import.
        If VB.Right(Me.txtDisFile.Text, 3) = "dis" Then
            Call DistoObjects(Me.txtDisFile.Text, Itype, Me.ComboDisLayer.Text)
            tempString = tempString & "Red-Line .DIS file successfully imported" & vbCrLf
        Else
            Call RegtoObjects(Me.txtRegFile.Text, Itype, Me.ComboRegLayer.Text)
            tempString = tempString & "Prospector .REG file successfully imported" & vbCrLf
        End If

        Me.Hide()

        MsgBox(tempString, MsgBoxStyle.Information, "SYVIREX Civil3D IL Tools 2013")
    End Sub

    Private Sub frmDisRegReader_Load(ByVal n As Object, ByVal o As System.EventArgs) Handles MyBase.Load

        Dim cRec As String
        Dim cFile As String

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        cRec = modGeneral.GetSetting("TalbeTia", "RegRed", "TypeRegPreserve", "Point")
        ' Cleared here so that one of the two handlers below sets it. Any saved value other than
        ' "Point" selects the Civil 3D option.
        Me.cTypeRegPreserves = PtRegPreserveUnkown

        If cRec = "Point" Then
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

    Private Sub optRegAsPoint_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles optRegAsPoint.Click
        'prosector reg is to import as 3d Point with layer

        Me.optRegAsPoint.Checked = True
        ' AutoCheck is off on both buttons, so each handler sets both states itself to keep
        ' exactly one checked.
        Me.optRegAsC3DPoint.Checked = False

        Me.cTypeRegPreserves = PtRegPreserve3DPoint
    End Sub

    Private Sub optRegAsC3DPoint_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles optRegAsC3DPoint.Click
        Me.optRegAsPoint.Checked = False
        Me.optRegAsC3DPoint.Checked = True

        Me.cTypeRegPreserves = PtRegPreservePoint
    End Sub

    Private Sub Button2_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles Button2.Click

        'open the file as diskfile

        'get file name
        On Error Resume Next
        Dim vFile As Object = Nothing

        Dim strFileName As String = String.Empty
        Dim InitDir As String = String.Empty

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        If V7_Check_For_AutoCAD2008() = True Then
            If vFile Is Nothing = True Then
                Exit Sub
            End If
            strFileName = vFile.name
            Me.txtDisFile.Text = strFileName
            Call RemoveREGOBJILT()
        End If

    End Sub


    Private Sub Button1_Click(ByVal n As Object, ByVal o As System.EventArgs) Handles Button1.Click

        RDVsys.cAppPath = VB.Left(g_loggedOnPath, Len(g_loggedOnPath) - 7)

        Dim InitDir As String = String.Empty

    End Sub

    Public Sub DistoObjects(ByRef cFileName As String, ByRef Itype As Short, Optional ByRef cLayer As String = "")

    End Sub

    Public Sub RegtoObjects(ByRef cFileName As String, ByRef Itype As Short, Optional ByRef cLayer As String = "")

    End Sub

End Class
End Namespace
