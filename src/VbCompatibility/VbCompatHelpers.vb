Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.Civil
Imports AcadApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace VbCompatibility
''' <summary>
''' Friend makes the module visible only inside this assembly.
''' </summary>
Friend Module VbCompatHelpers


    Public Function NormalizeDouble(ByRef n As Double) As Double
        Return 0
    End Function
    Public Function TruncateDouble(ByRef n As Double) As Double
        Return 0
    End Function
    Public Function ParseStringToDouble(ByRef n As String, ByRef o As Double) As Double
        Return 0
    End Function
    Public Function ReadTextBoxDouble(ByRef n As TextBox, ByRef o As Double) As Double
        Return 0
    End Function

    Public Function ParseStringToInt(ByRef n As String, ByRef o As Integer) As Integer
        Return 0
    End Function
    Public Function ParseStringToShort(ByRef n As String, ByRef o As Integer) As Short
        Return 0
    End Function
    Public Function PadString(ByRef n As String, ByRef o As String) As String
        Return Nothing
    End Function
    Public Function ReadTextBoxString(ByRef n As TextBox, ByRef o As String) As String
        Return Nothing
    End Function
    Public Function IsValidShort(ByRef n As Short) As Boolean
        Return True
    End Function
    Public Function GetCurrentPath() As String
        Return Nothing
    End Function
    ''' <summary>
    ''' The default filter uses the Windows Forms "description|pattern" pair format, offering every
    ''' file when the caller passes no filter.
    ''' </summary>
    Public Function ShowFileOpenDialog(Optional ByVal filter As String = "Select any file (*.*)|*.*") As String
        ' A new form is made on every call, so no path or filter carries over between calls.
        Dim frm As New TalbeTia.frmGetFile
        frm.FilesOfType = filter
        frm.DialogTitle = "Open"
        frm.FileDialogModeNum = 1
        ' ShowModalDialog blocks until the form closes. Its dialog result is not read, so the
        ' return value is whatever FileNameText holds once the form has closed, whichever way it
        ' was closed.
        AcadApp.ShowModalDialog(frm)
        ' The caller gets the form's FileNameText as it stands once the form has closed; no
        ' extension or existence check is made here.
        Return frm.FileNameText
    End Function
End Module
End Namespace
