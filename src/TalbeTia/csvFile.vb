Namespace TalbeTia
''' <summary>
''' A CSV file of points by station and offset, read into a table.
''' </summary>
Public Class csvFile
    Public Const NotValid As String = "not valid"
    Private ReadOnly dt As New DataTable

    ''' <summary>
    ''' Skips the header row; each other line is one row of point, station, offset, elevation and
    ''' description (missing fields empty).
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        For Each c In {"Point", "Station", "Offset", "Elevation", "Description"}
            dt.Columns.Add(c)
        Next
        For Each line In IO.File.ReadAllLines(fileName).Skip(1)
            If line.Trim() = "" Then Continue For
            Dim f = line.Split(","c)
            dt.Rows.Add(Enumerable.Range(0, 5).Select(Function(k) CObj(If(k < f.Length, f(k).Trim(), ""))).ToArray())
        Next
    End Sub

    Public ReadOnly Property getdt As DataTable
        Get
            Return dt
        End Get
    End Property

    ''' <summary>
    ''' What the row holds, or why it is not valid: station, offset and elevation must be numbers.
    ''' </summary>
    Public Function isValidInfo(ByVal index As Integer) As String
        Dim r = dt.Rows(index)
        Dim v As Double
        For k = 1 To 3
            If Not Double.TryParse(r(k), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
                Return "Row " & index + 1 & " " & NotValid & ": " & dt.Columns(k).ColumnName & " """ & r(k) & """ is not a number"
            End If
        Next
        Return "Row " & index + 1 & ": point " & r(0) & " at station " & r(1) & ", offset " & r(2) & ", elevation " & r(3)
    End Function
End Class
End Namespace
