Imports System.Reflection
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Imports AcadApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace TalbeTia
''' <summary>
''' Paths of the running plug-in.
''' </summary>
Public Module RDVsys
    Public cAppPath As String = String.Empty
End Module

''' <summary>
''' Settings, constants and shared helpers of the dialogs.
''' </summary>
Public Module modGeneral

    ' How the points of a .REG file are kept: as AutoCAD points or as Civil 3D points.
    Public Const ptNull As Short = 0
    Public Const PtRegPreserveUnknown As String = "Unknown"
    Public Const PtRegPreserve3DPoint As String = "Point"
    Public Const PtRegPreservePoint As String = "C3DPoint"

    ''' <summary>
    ''' The full path of this plug-in's own file (App.dll).
    ''' </summary>
    Public ReadOnly Property g_loggedOnPath As String
        Get
            Return Assembly.GetExecutingAssembly().Location
        End Get
    End Property

    ''' <summary>
    ''' Set while a dialog fills its lists, so that its change handlers do nothing.
    ''' </summary>
    Public isBusy As Boolean

    Public Function GetSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Return Interaction.GetSetting(AppName, Section, Key, DefaultValue)
    End Function

    Public Sub SaveSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal Setting As String)
        Interaction.SaveSetting(AppName, Section, Key, Setting)
    End Sub

    ''' <summary>
    ''' True when the host is AutoCAD 2008 (release 17.1) or later.
    ''' </summary>
    Public Function V7_Check_For_AutoCAD2008() As Boolean
        Return AcadApp.Version >= New Version(17, 1)
    End Function

    Public Sub RemoveREGOBJILT()
    End Sub

    ''' <summary>
    ''' The alignment of the active drawing with this name, or Nothing.
    ''' </summary>
    Public Function LoadAlignment(ByVal AlignmentName As String) As Alignment
        For Each id In CivilApplication.ActiveDocument.GetAlignmentIds()
            Dim al As Alignment = id.GetObject(Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
            If al.Name = AlignmentName Then Return al
        Next
        Return Nothing
    End Function

    Public Sub DesignCheckSelectAllItemsInASettingsList(ByVal lst As CheckedListBox)
        For i = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, True)
        Next
    End Sub

    Public Sub DesignCheckClearSelectionInASettingsList(ByVal lst As CheckedListBox)
        For i = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, False)
        Next
    End Sub
End Module
End Namespace
