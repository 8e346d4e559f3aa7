Option Compare Text
Namespace MessageFormatting
Module MessageFormatter
    ''' <summary>
    ''' prtarg is a ParamArray, so callers may pass any number of values, or none.
    ''' </summary>
    Public Function FormatMessage(ByVal length As Integer, ByVal sign As String, ByVal ParamArray prtarg() As Object) As String

        Return Nothing

    End Function
End Module
End Namespace
