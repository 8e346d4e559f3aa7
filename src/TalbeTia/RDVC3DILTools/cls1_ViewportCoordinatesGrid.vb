Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports AcAp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Draws a coordinate grid, or a north block, in paper space over a picked viewport.
''' </summary>
Public Class cls1_ViewportCoordinatesGrid
    Private Const NorthBlock As String = "Bn_Il_NORTH"
    Private Const TextHeight As Double = 2.5

    ''' <summary>
    ''' Asks for a viewport, then the block on GridBlockForm: the grid block draws the grid, the north
    ''' block is placed at a picked point.
    ''' </summary>
    Public Sub Draw()
        Dim vp As Viewport = PickObject(Of Viewport)("Select a viewport:")
        If vp Is Nothing Then Exit Sub
        Dim frm As New GridBlockDesigner.GridBlockForm
        AcAp.ShowModalDialog(frm)
        If frm._Blockname Is Nothing OrElse frm._Cancel Then
            ActiveEditor.WriteMessage(vbLf & "No block chosen." & vbLf)
        ElseIf frm._Blockname = NorthBlock Then
            PlaceNorthBlock()
        Else
            DrawGrid(vp, Val(frm.txtInterval.Text), Val(frm.txtSize.Text))
        End If
    End Sub

    ''' <summary>
    ''' A cross of paper length size, with its E and N texts, at each multiple of interval in the model
    ''' area the viewport shows, placed in paper space by the viewport's scale and centres.
    ''' </summary>
    Private Sub DrawGrid(ByVal vp As Viewport, ByVal interval As Double, ByVal size As Double)
        If interval <= 0 Then
            ActiveEditor.WriteMessage(vbLf & "No grid interval given." & vbLf)
            Exit Sub
        End If
        Dim s As Double = vp.CustomScale
        Dim halfW As Double = vp.Width / s / 2, halfH As Double = vp.ViewHeight / 2
        Dim ents As New List(Of Entity)
        For i As Long = CLng(Math.Ceiling((vp.ViewCenter.X - halfW) / interval)) To CLng(Math.Floor((vp.ViewCenter.X + halfW) / interval))
            For j As Long = CLng(Math.Ceiling((vp.ViewCenter.Y - halfH) / interval)) To CLng(Math.Floor((vp.ViewCenter.Y + halfH) / interval))
                Dim e As Double = i * interval, n As Double = j * interval
                Dim x As Double = vp.CenterPoint.X + (e - vp.ViewCenter.X) * s, y As Double = vp.CenterPoint.Y + (n - vp.ViewCenter.Y) * s
                ents.Add(New Line(New Point3d(x - size / 2, y, 0), New Point3d(x + size / 2, y, 0)))
                ents.Add(New Line(New Point3d(x, y - size / 2, 0), New Point3d(x, y + size / 2, 0)))
                ents.Add(New DBText With {.Position = New Point3d(x + TextHeight / 2, y + TextHeight / 2, 0), .Height = TextHeight, .TextString = "E=" & Coordinate(e)})
                ents.Add(New DBText With {.Position = New Point3d(x + TextHeight / 2, y - TextHeight * 1.5, 0), .Height = TextHeight, .TextString = "N=" & Coordinate(n)})
            Next
        Next
        AddToSpace(BlockTableRecord.PaperSpace, ents.ToArray())
        ActiveEditor.WriteMessage(vbLf & ents.Count \ 4 & " grid crosses drawn." & vbLf)
    End Sub

    Private Function Coordinate(ByVal v As Double) As String
        Return v.ToString("0.###", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Places the drawing's north block at a picked paper space point; without its definition the
    ''' drawing is left as it is.
    ''' </summary>
    Private Sub PlaceNorthBlock()
        Dim blockId As ObjectId = ObjectId.Null
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(ActiveDatabase.BlockTableId, OpenMode.ForRead)
            If bt.Has(NorthBlock) Then blockId = bt(NorthBlock)
        End Using
        If blockId.IsNull Then
            ActiveEditor.WriteMessage(vbLf & "The drawing has no block " & NorthBlock & "." & vbLf)
            Exit Sub
        End If
        Dim res As PromptPointResult = ActiveEditor.GetPoint(vbLf & "North block position:")
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "No point given." & vbLf)
            Exit Sub
        End If
        AddToSpace(BlockTableRecord.PaperSpace, {New BlockReference(res.Value, blockId)})
    End Sub
End Class
End Namespace
