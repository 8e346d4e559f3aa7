' Collects selected AutoCAD and Civil 3D objects for export. KindOf classifies each object, and
' Group keeps only the requested kinds. Group then tallies the count and elevation range for each
' kind-and-layer key, taking the points from PointsOf. RegLine turns one object and a point into a
' REG row. SortByLSOffs orders pipe-separated numeric strings, and fFillCorridorComboList lists
' corridor names. Methods that call ObjectId.GetObject need an open transaction on the drawing.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices

Namespace TalbeTia
Public Class SelectedObjectItem

    ''' <summary>
    ''' oType holds the KindOf result, and oName holds the same KeyOf key the item is stored under
    ''' in Group.
    ''' </summary>
    Public oType As String
    Public oOutputType As String
    Public oName As String
    Public oLayer As String
    Public iCount As Integer
    ''' <summary>
    ''' Group seeds these with Double.MaxValue and Double.MinValue, so the first Z it sees sets
    ''' both.
    ''' </summary>
    Public dMinElev As Double
    Public dMaxElev As Double
    Public InUse As Boolean

    ''' <summary>
    ''' The export kind, named as frmDISREGEXPORT1's boxes: ACPOINT, ACBLOCK, CIVILPOINT, 2DPOLY,
    ''' 3DPOLY; "" for any other object.
    ''' </summary>
    Public Shared Function KindOf(ByVal obj As Object) As String
        If TypeOf obj Is DBPoint Then Return "ACPOINT"
        If TypeOf obj Is BlockReference Then Return "ACBLOCK"
        If TypeOf obj Is CogoPoint Then Return "CIVILPOINT"
        If TypeOf obj Is Polyline OrElse TypeOf obj Is Polyline2d Then Return "2DPOLY"
        If TypeOf obj Is Polyline3d Then Return "3DPOLY"
        Return ""
    End Function

    Public Shared Function KeyOf(ByVal obj As Object) As String
        ' Objects of one kind on one layer share a key. For example, a DBPoint on layer TOPO gives
        ' "ACPOINT | TOPO".
        Return KindOf(obj) & " | " & obj.Layer
    End Function

    ''' <summary>
    ''' A point's or block's position, or a polyline's vertices (a closed one ends at its start).
    ''' </summary>
    Public Shared Function PointsOf(ByVal obj As Object) As Point3dCollection
        Dim pts As New Point3dCollection
        Select Case KindOf(obj)
            Case "CIVILPOINT" : pts.Add(obj.Location)
            Case "ACPOINT", "ACBLOCK" : pts.Add(obj.Position)
            Case "2DPOLY", "3DPOLY"
                ' Vertices sit at whole parameters from 0 to EndParam, so a polyline with EndParam
                ' 3 yields 4 points.
                For i = 0 To CInt(obj.EndParam)
                    pts.Add(obj.GetPointAtParameter(i))
                Next
        End Select
        Return pts
    End Function

    ''' <summary>
    ''' Groups the objects of the kinds listed (comma separated) by kind and layer, all in use: points
    ''' and blocks go to REG, polylines to DIS.
    ''' </summary>
    Public Shared Function Group(ByVal ids() As ObjectId, ByVal kinds As String) As SortedList(Of String, SelectedObjectItem)
        Dim list As New SortedList(Of String, SelectedObjectItem)
        For Each id In ids
            Dim obj As Object = id.GetObject(OpenMode.ForRead)
            Dim kind = KindOf(obj)
            ' The kinds list is split on commas without trimming, so entries must be written
            ' without spaces, as in "ACPOINT,2DPOLY".
            If kind = "" OrElse Not kinds.Split(","c).Contains(kind) Then Continue For
            ' The first object with a given key creates its item. The SortedList keeps the items
            ' ordered by key, which orders them by kind and then by layer.
            If Not list.ContainsKey(KeyOf(obj)) Then list.Add(KeyOf(obj), New SelectedObjectItem With {.oType = kind, .oOutputType = If(kind.EndsWith("POLY"), "DIS", "REG"),
                .oName = KeyOf(obj), .oLayer = obj.Layer, .dMinElev = Double.MaxValue, .dMaxElev = Double.MinValue, .InUse = True})
            Dim item = list(KeyOf(obj))
            item.iCount += 1
            ' Every point of every grouped object widens the range, so a 3D polyline contributes
            ' all of its vertex elevations.
            For Each p In PointsOf(obj)
                item.dMinElev = Math.Min(item.dMinElev, p.Z)
                item.dMaxElev = Math.Max(item.dMaxElev, p.Z)
            Next
        Next
        Return list
    End Function

    ''' <summary>
    ''' A REG row: a Civil 3D point by its name (or number) and raw description, other objects by the
    ''' running number n and their layer.
    ''' </summary>
    Public Shared Function RegLine(ByVal obj As Object, ByVal n As Integer, ByVal p As Point3d, Optional ByVal numberFormat As String = "0.000") As String
        If KindOf(obj) <> "CIVILPOINT" Then Return RegRow(n.ToString(), p, obj.Layer.Replace(" ", "_"), numberFormat)
        ' Spaces in the name and the description become underscores. A point whose name is empty
        ' is written by its number instead.
        Return RegRow(If(obj.PointName <> "", obj.PointName, obj.PointNumber.ToString()).Replace(" ", "_"), p, obj.RawDescription.Replace(" ", "_"), numberFormat)
    End Function

End Class


Public Class SortByLSOffs
    Implements IComparable
    Public LSOffs As String
    Public ID As Integer

    ''' <summary>
    ''' Fields are converted to Double from a start index chosen by this value's field count: index
    ''' 1 for 2 fields, index 3 for 5 or 6 fields, and index 0 otherwise.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim lv1 As Double
        Dim lv2 As Double

        Dim scount1 As Integer = 0
        Dim scount2 As Integer = 0


        Dim other As SortByLSOffs

        other = obj

        Dim s1() As String
        Dim s2() As String

        s1 = LSOffs.Split("|")
        s2 = other.LSOffs.Split("|")


        Dim sID As Integer
        Dim eID As Integer

        Select Case s1.Length
            Case 2
                sID = 1
                eID = 1
            Case 5, 6
                sID = 3
                eID = 3
        End Select

        lv1 = s1(sID)
        lv2 = s2(Math.Min(sID, s2.Length - 1))

        scount1 = s1.Length
        scount2 = s2.Length

        If scount1 > scount2 Then
            eID = scount1
        Else
            eID = scount2
        End If

        ' The loop runs to the length of the longer split, and the shorter side reuses its last
        ' value once it runs out. For example, "A|10.5" against "B|3" starts at index 1 and
        ' returns 1 because 10.5 > 3.
        Do While (sID < eID)
            If s1.Length > sID Then lv1 = s1(sID)
            If s2.Length > sID Then lv2 = s2(sID)
            sID += 1

            Dim order As Integer = lv1.CompareTo(lv2)

            If order <> 0 Then
                Return order

            End If
        Loop
        Return 0
    End Function


End Class


Public Class test
    Public Shared Sub fFillCorridorComboList(ByVal lst As CheckedListBox)
        lst.Items.Clear()
        For Each id As ObjectId In CivilApplication.ActiveDocument.CorridorCollection
            ' Each corridor is opened for reading only to take its name, which needs a running
            ' transaction. The list gets one entry per corridor, in collection order.
            lst.Items.Add(CType(id.GetObject(OpenMode.ForRead), Corridor).Name)
        Next
    End Sub
End Class

End Namespace
