Namespace TalbeTia
''' <summary>
''' A CSV file of points by station and offset, read into a table.
''' </summary>
Public Class csvFile
    Public Sub New(ByVal fileName As String)
    End Sub

    Public ReadOnly Property getdt As DataTable
        Get
            Return New DataTable
        End Get
    End Property

    Public Function isValidInfo(ByVal index As Integer) As String
        Return ""
    End Function
End Class
End Namespace
