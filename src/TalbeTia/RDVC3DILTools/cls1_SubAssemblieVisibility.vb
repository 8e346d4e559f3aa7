Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Shows or hides the markers of every subassembly in the active drawing.
''' </summary>
Public Class cls1_SubAssemblieVisibility
    Public WriteOnly Property SetVisibility As Boolean
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class
End Namespace
