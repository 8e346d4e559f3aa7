' Presents a dialog where one of two buttons picks a fixed block name and hides the form. The
' result is left in two Friend fields that code in the same assembly can read after the form is
' hidden. Hiding rather than closing keeps the form instance and those fields alive.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
'
'! form Block 
'
Namespace GridBlockDesigner
Partial Class GridBlockForm
    Inherits System.Windows.Forms.Form
    Friend _Blockname As String
    ''' <summary>
    ''' Both block buttons set this False and CancelSelection sets it True; Exit leaves both fields
    ''' unchanged.
    ''' </summary>
    Friend _Cancel As Boolean

    Private Sub ChkNorth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Return
    End Sub

    Private Sub chkScale_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Return
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        ' Clears neither field, so stale values from an earlier choice remain readable.
        Me.Hide()
    End Sub

    Private Sub cmdGridBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGridBlock.Click

        _Blockname = "Bn_Il_ALIG"
        _Cancel = False
        Me.Hide()
    End Sub

    Private Sub CancelSelection()
        _Cancel = True
        Me.Hide()
    End Sub

    Private Sub cmdNorthBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNorthBlock.Click

        _Blockname = "Bn_Il_NORTH"
        _Cancel = False
        Me.Hide()
    End Sub

    Private Sub UpdateOptions()
        Return
    End Sub

    Private Sub GridBlockForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Return
    End Sub

    Private Sub TxtTolerance_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Show is non-modal, so each click opens another Form33 instance and returns immediately.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim oHelp As System.Windows.Forms.Form
        oHelp = New Form33
        oHelp.Show()
    End Sub
End Class
End Namespace
