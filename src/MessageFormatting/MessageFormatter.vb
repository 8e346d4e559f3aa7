Option Compare Text
Namespace MessageFormatting
Module MessageFormatter
    ''' <summary>
    ''' prtarg is a ParamArray, so callers may pass any number of values, or none.
    ''' </summary>
    Public Function FormatMessage(ByVal length As Integer, ByVal sign As String, ByVal ParamArray prtarg() As Object) As String
        Dim fields As New List(Of String)
        For Each a In prtarg
            fields.Add(If(TypeOf a Is Double, CDbl(a).ToString("0.000", Globalization.CultureInfo.InvariantCulture), Convert.ToString(a)).PadLeft(length))
        Next
        Return String.Join(sign, fields)
    End Function
End Module
End Namespace
