Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Namespace TalbeTia
Public Class frmDISREGEXPORT2

    Private ExportFileName As String = vbNullString
    Public isCancelled As Boolean
    Public iRegCount, iDisCount As Integer

    Private mysubobjList() As ObjectId

    Private mylist As SortedList(Of String, SelectedObjectItem)


    Public Sub SelectedObjects(ByRef oList() As ObjectId)
        mysubobjList = oList
    End Sub


    ''' <summary>
    ''' Holds the caller's list by reference, so changes the caller makes to it show here.
    ''' </summary>
    Public Sub ExportSelectedItems(ByRef ResItems As SortedList(Of String, SelectedObjectItem))
        mylist = ResItems
    End Sub

    Private Sub frmDISREGEXPORT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Callers read isCancelled after the form hides to decide whether to go on.
        isCancelled = True
        Me.Hide()
    End Sub

    Private Sub RefreshListView()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Reset here because the same instance may be shown again after an earlier cancel.
        isCancelled = False

        Me.Hide()
    End Sub


    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

    End Sub


End Class
End Namespace
