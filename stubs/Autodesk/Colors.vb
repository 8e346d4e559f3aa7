' Stand-in for the host's Autodesk.AutoCAD.Colors namespace: colours by index.
Namespace Autodesk.AutoCAD.Colors
    ''' <summary>
    ''' Only five members here; AutoCAD's enum also has ByPen, Foreground, LayerOff and LayerFrozen
    ''' between ByAci and None.
    ''' </summary>
    Public Enum ColorMethod
        ByLayer = 192
        ByBlock = 193
        ByColor = 194
        ByAci = 195
        None = 200
    End Enum

    Public Class Color
        Public ReadOnly Property ColorIndex As Short
        Public ReadOnly Property ColorMethod As ColorMethod
        Private Sub New(method As ColorMethod, index As Short)
            ColorMethod = method : ColorIndex = index
        End Sub
        ''' <summary>Index 256 is ByLayer and 0 ByBlock, as in the host.</summary>
        Public Shared Function FromColorIndex(method As ColorMethod, index As Short) As Color
            If method = ColorMethod.ByLayer Then index = 256
            If method = ColorMethod.ByBlock Then index = 0
            Return New Color(If(index = 256, ColorMethod.ByLayer, If(index = 0, ColorMethod.ByBlock, method)), index)
        End Function
        Public ReadOnly Property IsByLayer As Boolean
            Get
                Return ColorIndex = 256
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return If(IsByLayer, "BYLAYER", If(ColorIndex = 0, "BYBLOCK", ColorIndex.ToString()))
        End Function
    End Class
End Namespace
