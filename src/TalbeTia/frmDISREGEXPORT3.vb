Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Namespace TalbeTia
Public Class frmDISREGEXPORT3
    Private _TotalObjects As Long
    Private _NowIter As Long
    Private _PercIter As Long


    Private mysubobjList() As ObjectId

    Private mylist As SortedList(Of String, SelectedObjectItem)


    Private Sub frmDISREGEXPORT4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts at the first and finest entry in the list. The box still accepts typed text,
        ' since it is not restricted to its list.
        ComboPrec.Text = "0.00000"
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Hides instead of closing, so the caller can still read the add factors, precision and
        ' checkbox states.
        Me.Hide()
    End Sub


    Private Function CheckZeroElev(ByVal n As String) As Boolean
        Return True
    End Function

    Private Function checkNumValue(ByVal n As String) As Boolean
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' At least one of discipline or registration must be ticked. Otherwise the dialog stays
        ' open.
        If Not (chkDIS.Checked = True Or chkREG.Checked = True) Then
            MsgBox("Select Data ( Discipline / Registration )  To Import !", vbCritical, "Error")
            Exit Sub
        End If


        Me.Hide()
    End Sub


    ''' <summary>
    ''' Keeps the caller's array itself, not a copy.
    ''' </summary>
    Public Sub SelectedObjects(ByRef oList() As ObjectId)
        mysubobjList = oList
    End Sub

    Public Sub ImportSelectedItems(ByRef ResItems As SortedList(Of String, SelectedObjectItem))
        mylist = ResItems
    End Sub
End Class
End Namespace
