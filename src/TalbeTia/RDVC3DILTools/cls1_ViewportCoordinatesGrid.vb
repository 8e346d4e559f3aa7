Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Draws a coordinate grid, or a north block, in paper space over a picked viewport.
''' </summary>
Public Class cls1_ViewportCoordinatesGrid
End Class
End Namespace
