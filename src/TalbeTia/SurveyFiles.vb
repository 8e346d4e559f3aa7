Imports System.Globalization
Imports Autodesk.AutoCAD.Geometry

Namespace TalbeTia
''' <summary>
''' One point of a .REG file: name X Y Z [code].
''' </summary>
Public Class SurveyPoint
    Public Name As String
    Public Location As Point3d
    Public Code As String = ""
End Class

''' <summary>
''' One line of a .DIS or .BOU file: the vertices of consecutive rows with the same id.
''' </summary>
Public Class SurveyLine
    Public Id As String
    Public Vertices As New Point3dCollection
End Class

''' <summary>
''' Reads and writes the survey files. Fields are split by commas or white space and numbers use a
''' dot; a row that does not parse is skipped and counted.
''' </summary>
Public Module SurveyFiles

    Private Function Fields(ByVal row As String) As String()
        Return row.Split(New Char() {","c, " "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function ParseXYZ(ByVal f() As String, ByVal first As Integer, ByRef p As Point3d) As Boolean
        Dim v(2) As Double
        For i = 0 To 2
            If Not Double.TryParse(f(first + i), NumberStyles.Float, CultureInfo.InvariantCulture, v(i)) Then Return False
        Next
        p = New Point3d(v(0), v(1), v(2))
        Return True
    End Function

    Public Function ReadReg(ByVal fileName As String, ByRef skipped As Integer) As List(Of SurveyPoint)
        Dim result As New List(Of SurveyPoint)
        skipped = 0
        For Each row In IO.File.ReadAllLines(fileName)
            If row.Trim() = "" Then Continue For
            Dim f = Fields(row)
            Dim p As Point3d
            If f.Length < 4 OrElse f.Length > 5 OrElse Not ParseXYZ(f, 1, p) Then
                skipped += 1
                Continue For
            End If
            result.Add(New SurveyPoint With {.Name = f(0), .Location = p, .Code = If(f.Length = 5, f(4), "")})
        Next
        Return result
    End Function

    ''' <summary>
    ''' .DIS and .BOU: line-id X Y Z a row.
    ''' </summary>
    Public Function ReadDis(ByVal fileName As String, ByRef skipped As Integer) As List(Of SurveyLine)
        Dim result As New List(Of SurveyLine)
        skipped = 0
        For Each row In IO.File.ReadAllLines(fileName)
            If row.Trim() = "" Then Continue For
            Dim f = Fields(row)
            Dim p As Point3d
            If f.Length <> 4 OrElse Not ParseXYZ(f, 1, p) Then
                skipped += 1
                Continue For
            End If
            If result.Count = 0 OrElse result(result.Count - 1).Id <> f(0) Then result.Add(New SurveyLine With {.Id = f(0)})
            result(result.Count - 1).Vertices.Add(p)
        Next
        Return result
    End Function

    Private Function Num(ByVal v As Double, ByVal numberFormat As String) As String
        Return v.ToString(numberFormat, CultureInfo.InvariantCulture)
    End Function

    Public Function RegRow(ByVal name As String, ByVal p As Point3d, Optional ByVal code As String = "", Optional ByVal numberFormat As String = "0.000") As String
        Return (name & " " & Num(p.X, numberFormat) & " " & Num(p.Y, numberFormat) & " " & Num(p.Z, numberFormat) & " " & code).TrimEnd()
    End Function

    Public Function DisRow(ByVal id As String, ByVal p As Point3d, Optional ByVal numberFormat As String = "0.000") As String
        Return id & " " & Num(p.X, numberFormat) & " " & Num(p.Y, numberFormat) & " " & Num(p.Z, numberFormat)
    End Function
End Module
End Namespace
