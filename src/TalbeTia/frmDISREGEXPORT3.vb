' A dialog that writes point data to a .reg file and polyline vertices to a .dis file, and can
' also build a TIN surface from the same values. Before OK is pressed, the caller must supply the
' object ids through SelectedObjects and a list through ImportSelectedItems, because MakeFiles
' reads the ids and adds entries to that list. OK asks for a file name and removes its extension.
' MakeFiles then groups the ids, walks each one while moving the progress bar, offsets, rounds and
' filters the points, writes the files and reports counts to the editor.
Option Compare Text
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

Namespace TalbeTia
Public Class frmDISREGEXPORT3
    Private _TotalObjects As Long
    Private _NowIter As Long
    Private _PercIter As Long


    Private mysubobjList() As ObjectId

    Private mylist As SortedList(Of String, SelectedObjectItem)


    Private Sub frmDISREGEXPORT3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboPrec.Text = "0.00000"
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' False for a zero elevation when zero elevations are to be left out.
    ''' </summary>
    Private Function CheckZeroElev(ByVal elevation As String) As Boolean
        ' Val("0.00000") is 0, so an elevation that rounds to zero is dropped. With precision
        ' "0.00000", a Z of 0.000004 becomes "0.00000" and is left out.
        Return Not (chkZeroIgnore.Checked AndAlso Val(elevation) = 0)
    End Function

    Private Function checkNumValue(ByVal n As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Rounds as the precision chosen in ComboPrec (a number format such as "0.000").
    ''' </summary>
    Private Function Rounded(ByVal v As Double) As Double
        ' Invariant culture is used both when formatting and when parsing, so the decimal point
        ' survives the round trip. For example, 12.345678 with "0.000" gives "12.346" and then
        ' 12.346.
        Return Double.Parse(v.ToString(ComboPrec.Text, Globalization.CultureInfo.InvariantCulture), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' At least one of REG or DIS must be ticked, otherwise nothing would be written.
        If Not (chkDIS.Checked = True Or chkREG.Checked = True) Then
            MsgBox("Select Data ( Discipline / Registration )  To Import !", vbCritical, "Error")
            Exit Sub
        End If

        Dim fileName = RDVC3DILTools.CommandHelpers.AskFileName("Make DIS / REG", "REG / DIS files (*.reg;*.dis)|*.reg;*.dis", "", 2)
        ' Removing the extension lets both files share one base name. Choosing "site.reg" produces
        ' "site.reg" and "site.dis". An empty name means the user cancelled, so nothing is
        ' written.
        If fileName <> "" Then MakeFiles(IO.Path.ChangeExtension(fileName, Nothing))

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Writes the ticked data, add factors added to their elevations and rounded, to baseName.reg /
    ''' baseName.dis, leaving zero elevations out when asked; fills the caller's list with the entries
    ''' written and builds the surface REG_DIS_name from the same values when ticked.
    ''' </summary>
    Private Sub MakeFiles(ByVal baseName As String)
        ' With both outputs ticked, the filter is "ACPOINT,CIVILPOINT,2DPOLY,3DPOLY,".
        ' SortedList.Add throws if a key is already present, so the list passed in must not
        ' already hold these keys.
        For Each kv In SelectedObjectItem.Group(mysubobjList, If(chkREG.Checked, "ACPOINT,CIVILPOINT,", "") & If(chkDIS.Checked, "2DPOLY,3DPOLY", ""))
            mylist.Add(kv.Key, kv.Value)
        Next
        Dim reg As New List(Of String), dis As New List(Of String)
        Dim regPts As New Point3dCollection, disLines As New List(Of Point3dCollection)
        _TotalObjects = mysubobjList.Length
        _NowIter = 0
        For Each id In mysubobjList
            Dim obj As Object = id.GetObject(OpenMode.ForRead)
            _NowIter += 1
            ' This uses integer division, so item 3 of 7 gives 42. An empty id array skips the
            ' loop, which avoids dividing by zero.
            _PercIter = _NowIter * 100 \ _TotalObjects
            pb1.Value = _PercIter
            ' Objects whose key is not in the list still advance the progress bar but produce no
            ' output.
            If Not mylist.ContainsKey(SelectedObjectItem.KeyOf(obj)) Then Continue For
            Dim isReg = mylist(SelectedObjectItem.KeyOf(obj)).oOutputType = "REG"
            ' Val returns 0 for text that is not a number, so a blank offset adds nothing.
            Dim add = Val(If(isReg, txtREG, txtDIS).Text)
            Dim pts As New Point3dCollection
            For Each p In SelectedObjectItem.PointsOf(obj)
                ' The zero test looks at Z before the offset is added, while the stored Z includes
                ' the offset. X and Y are only rounded.
                If CheckZeroElev(Rounded(p.Z).ToString(Globalization.CultureInfo.InvariantCulture)) Then pts.Add(New Point3d(Rounded(p.X), Rounded(p.Y), Rounded(p.Z + add)))
            Next
            ' An object with every point dropped is skipped, so the REG and DIS numbering has no
            ' gaps.
            If pts.Count = 0 Then Continue For
            If isReg Then
                regPts.Add(pts(0))
                ' Only the first point of a REG object is used. Its number is the 1-based running
                ' count of REG points.
                reg.Add(SelectedObjectItem.RegLine(obj, regPts.Count, pts(0), ComboPrec.Text))
            Else
                disLines.Add(pts)
                For Each p In pts
                    ' Every vertex of one polyline gets that line's 1-based number.
                    dis.Add(DisRow(disLines.Count.ToString(), p, ComboPrec.Text))
                Next
            End If
        Next
        If chkREG.Checked Then IO.File.WriteAllLines(baseName & ".reg", reg)
        If chkDIS.Checked Then IO.File.WriteAllLines(baseName & ".dis", dis)
        Dim msg = regPts.Count & " REG points and " & disLines.Count & " DIS lines written"
        If chkSurfaceCreate.Checked Then
            Dim db = RDVC3DILTools.CommandHelpers.ActiveDatabase
            Using tr As Transaction = db.TransactionManager.StartTransaction()
                ' The surface is named after the base file name, so "site" gives "REG_DIS_site".
                Dim surf As Autodesk.Civil.DatabaseServices.TinSurface = tr.GetObject(Autodesk.Civil.DatabaseServices.TinSurface.Create(db, "REG_DIS_" & IO.Path.GetFileName(baseName)), OpenMode.ForWrite)
                surf.AddVertices(regPts)
                For Each l In disLines
                    ' Each DIS polyline becomes a standard breakline on the surface.
                    surf.BreaklinesDefinition.AddStandardBreaklines(l, 1.0, 0, 0, 0)
                Next
                tr.Commit()
                msg &= "; surface " & surf.Name & " built"
            End Using
        End If
        RDVC3DILTools.CommandHelpers.ActiveEditor.WriteMessage(vbLf & msg & "." & vbLf)
    End Sub


    Public Sub SelectedObjects(ByRef oList() As ObjectId)
        ' This keeps a reference to the caller's array; MakeFiles reads it later.
        mysubobjList = oList
    End Sub

    Public Sub ImportSelectedItems(ByRef ResItems As SortedList(Of String, SelectedObjectItem))
        ' This keeps the caller's list itself, so the entries MakeFiles adds become visible to the
        ' caller.
        mylist = ResItems
    End Sub
End Class
End Namespace
