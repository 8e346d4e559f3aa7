Option Compare Text
Namespace MessageFormatting
Module MessageFormatter
    ''' <summary>
    ''' The values, each padded to width (a Double with three decimals), joined by separator.
    ''' </summary>
    Public Function FormatMessage(ByVal width As Integer, ByVal separator As String, ByVal ParamArray values() As Object) As String
        Dim fields As New List(Of String)
        For Each a In values
            fields.Add(If(TypeOf a Is Double, CDbl(a).ToString("0.000", Globalization.CultureInfo.InvariantCulture), Convert.ToString(a)).PadLeft(width))
        Next
        Return String.Join(separator, fields)
    End Function
End Module
End Namespace
