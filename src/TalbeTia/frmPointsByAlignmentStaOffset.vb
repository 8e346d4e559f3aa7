' Builds Civil 3D COGO points from CSV rows given as station and offset along a chosen alignment.
' Browsing fills myFile and the grid, and picking an alignment fills myAlignment. OK is enabled
' only once both exist, in either order. OK then turns each valid row into a point in one
' transaction and reports how many were made.
Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices
Imports AcadApp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace TalbeTia
Public Class frmPointsByAlignmentStaOffset

    Private is_csvFileLoaded As Boolean
    Private myFile As csvFile
    Private myAlignment As Autodesk.Civil.DatabaseServices.Alignment

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        INIT_LoadCsvFile()
    End Sub

    Private Sub Command2_Click(sender As Object, e As EventArgs) Handles Command2.Click
        Me.Close()
    End Sub

    Private Sub INIT_LoadCsvFile()
        Dim frmGetFile As New frmGetFile
        Cursor = Cursors.Default
        frmGetFile.FileNameText = ""
        frmGetFile.SelectedDirectory = ""
        frmGetFile.FilesOfType = "csv files (*.csv)|*.csv|All files (*.*)|*.*"
        frmGetFile.DialogTitle = "Find file..."
        frmGetFile.FileDialogModeNum = 1 ' open dialog
        frmGetFile.ShowDialog()
        txtCSV.Text = frmGetFile.FileNameText

        ' A cancelled dialog or missing path leaves any earlier file, grid and flags as they were.
        If Not IO.File.Exists(txtCSV.Text) Then Exit Sub
        ' Read CSV file:
        ' csvFile class.

        myFile = New csvFile(txtCSV.Text)

        DataGridView1.DataSource = myFile.getdt

        Me.Text = "CSV READ: " & txtCSV.Text & ". Rows: " & myFile.getdt.Rows.Count & "  Columns: " & myFile.getdt.Columns.Count

        is_csvFileLoaded = True
        If myAlignment IsNot Nothing Then Me.cmdOK.Enabled = True

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim dt As DataTable = myFile.getdt
        Dim made As Integer = 0
        ' The bar runs from 1 up to the row count, so it ends full even when rows are skipped.
        pb1.Maximum = dt.Rows.Count
        Using tr As Transaction = AcadApp.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction()
            For i = 0 To dt.Rows.Count - 1
                pb1.Value = i + 1
                Dim east, north As Double
                ' isValidInfo gives a text for each row, and rows whose text holds the NotValid
                ' marker are skipped; the same text is shown in the title when the row is
                ' selected.
                If myFile.isValidInfo(i).Contains(csvFile.NotValid) Then Continue For
                Try
                    ' Columns 1 and 2 are station and offset; Val reads the leading number and
                    ' gives 0 when there is none, so "120.5" and "-3" become 120.5 and -3. A
                    ' station off the alignment throws and the row is dropped.
                    myAlignment.PointLocation(Val(dt.Rows(i)(1)), Val(dt.Rows(i)(2)), east, north)
                Catch ex As PointNotOnEntityException
                    Continue For
                End Try
                ' Column 3 is the elevation and column 4 the description, and True gives the point
                ' the next point number; it is opened for write in tr so column 0 can be set as
                ' its name.
                Dim pt As CogoPoint = tr.GetObject(CivilApplication.ActiveDocument.CogoPoints.Add(New Point3d(east, north, Val(dt.Rows(i)(3))), dt.Rows(i)(4), True), OpenMode.ForWrite)
                pt.PointName = dt.Rows(i)(0)
                made += 1
            Next
            tr.Commit()
        End Using
        ' Left out is the total less made, so invalid and off-alignment rows count together; 10
        ' rows with 7 made reports 3.
        AcadApp.DocumentManager.MdiActiveDocument.Editor.WriteMessage(vbLf & made & " points made, " & dt.Rows.Count - made & " rows left out." & vbLf)
        Me.Close()

    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Validity text is shown only when exactly one row is selected.
        If DataGridView1.SelectedRows.Count <> 1 Then Exit Sub
        Dim myIndex As Integer = DataGridView1.SelectedRows(0).Index

        Me.Text = myFile.isValidInfo(myIndex)

    End Sub

    Private Sub frmPointsByAlignmentStaOffset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cmdOK.Enabled = False
        ' Only names are listed; the selection handler looks the alignment up again by name.
        For Each id As ObjectId In CivilApplication.ActiveDocument.GetAlignmentIds()
            ComboAlignment.Items.Add(CType(id.GetObject(OpenMode.ForRead), Alignment).Name)
        Next
    End Sub


    Private Sub ComboAlignment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboAlignment.SelectedIndexChanged
        Dim myAlignmentName As String = ComboAlignment.SelectedItem
        ' An empty selection exits before myAlignment changes.
        If myAlignmentName = "" Then Exit Sub

        ' The alignment is looked up before the isBusy check, so myAlignment follows the
        ' selection even while busy.
        myAlignment = LoadAlignment(myAlignmentName)

        If isBusy Then Exit Sub

        ' OK needs both a loaded file and a chosen alignment; loading a file enables it too when an
        ' alignment is already chosen.
        If is_csvFileLoaded Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If

    End Sub
End Class
End Namespace
