Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices

Namespace TalbeTia
''' <summary>
''' Lists the grouped selection entries, lets the user tick or untick them by double-click and
''' exports the objects of the ticked entries to REG and DIS files next to a chosen file name.
''' </summary>
Public Class frmDISREGEXPORT2

    Private ExportFileName As String = vbNullString
    Public isCancelled As Boolean
    Public iRegCount, iDisCount As Integer

    Private mysubobjList() As ObjectId

    ''' <summary>
    ''' Must be set through ExportSelectedItems before the form loads, because Load fills the list
    ''' view from it.
    ''' </summary>
    Private mylist As SortedList(Of String, SelectedObjectItem)


    Public Sub SelectedObjects(ByRef oList() As ObjectId)
        mysubobjList = oList
    End Sub


    Public Sub ExportSelectedItems(ByRef ResItems As SortedList(Of String, SelectedObjectItem))
        mylist = ResItems
    End Sub

    Private Sub frmDISREGEXPORT2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        For Each c In {"Use", "Kind", "Layer", "File", "Count", "Min Elev", "Max Elev"}
            ListView1.Columns.Add(c, 55)
        Next
        RefreshListView()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Callers read isCancelled after the form hides to decide whether to go on.
        isCancelled = True
        Me.Hide()
    End Sub

    Private Sub RefreshListView()
        ListView1.Items.Clear()
        ' Rows are added in the sorted key order of mylist, so a row index equals the index into
        ' mylist.Values, which the double-click handler relies on.
        For Each it In mylist.Values
            ListView1.Items.Add(New ListViewItem(New String() {If(it.InUse, "Yes", "No"), it.oType, it.oLayer, it.oOutputType, it.iCount, it.dMinElev.ToString("0.000"), it.dMaxElev.ToString("0.000")}))
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Reset here because the same instance may be shown again after an earlier cancel.
        isCancelled = False
        ExportFileName = RDVC3DILTools.CommandHelpers.AskFileName("Export REG / DIS", "REG / DIS files (*.reg;*.dis)|*.reg;*.dis", "", 2)
        ' Passing Nothing to ChangeExtension drops the extension, so "site.reg" becomes "site",
        ' and the outputs are written to "site.reg" and "site.dis".
        If ExportFileName = "" Then isCancelled = True Else WriteFiles(IO.Path.ChangeExtension(ExportFileName, Nothing))

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Writes the objects of the entries in use: points and blocks to baseName.reg, each polyline as
    ''' one DIS line to baseName.dis.
    ''' </summary>
    Private Sub WriteFiles(ByVal baseName As String)
        Dim reg As New List(Of String), dis As New List(Of String)
        ' The counters number REG lines and DIS objects from 1 on each export and stay readable
        ' after the form hides.
        iRegCount = 0 : iDisCount = 0
        For Each id In mysubobjList
            Dim obj As Object = id.GetObject(OpenMode.ForRead)
            Dim item As SelectedObjectItem = Nothing
            ' Objects whose key has no entry, or whose entry is unticked, are skipped.
            If Not mylist.TryGetValue(SelectedObjectItem.KeyOf(obj), item) OrElse Not item.InUse Then Continue For
            Dim pts = SelectedObjectItem.PointsOf(obj)
            ' Option Compare Text makes this test case-insensitive, so "reg" also counts as REG;
            ' every other output type goes to DIS.
            If item.oOutputType = "REG" Then
                iRegCount += 1
                ' Only the first point of a REG object is written.
                reg.Add(SelectedObjectItem.RegLine(obj, iRegCount, pts(0)))
            Else
                iDisCount += 1
                For Each p In pts
                    ' All points of one object share its number, so a second object with three
                    ' points gives three rows numbered "2".
                    dis.Add(DisRow(iDisCount.ToString(), p))
                Next
            End If
        Next
        ' A file is written only when it gets at least one line, so no empty file is created.
        If iRegCount > 0 Then IO.File.WriteAllLines(baseName & ".reg", reg)
        If iDisCount > 0 Then IO.File.WriteAllLines(baseName & ".dis", dis)
    End Sub


    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        Dim it = mylist.Values(ListView1.SelectedIndices(0))
        ' Toggles whether the entry is exported and redraws the rows so the Use column shows the
        ' change.
        it.InUse = Not it.InUse
        RefreshListView()
    End Sub


End Class
End Namespace
