Imports Autodesk.AutoCAD.Geometry

Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Writes AutoCAD script files.
''' </summary>
Public Class clWriteScriptFile
    Private ReadOnly sw As IO.StreamWriter

    Public Sub New(ByVal fileName As String)
        sw = New IO.StreamWriter(fileName, False)
    End Sub

    ''' <summary>
    ''' A TEXT command line: start point, height, rotation 0, the text.
    ''' </summary>
    Public Sub WriteText(ByVal pt As Point2d, ByVal height As Double, ByVal text As String)
        sw.WriteLine(String.Format(Globalization.CultureInfo.InvariantCulture, "TEXT {0:0.###},{1:0.###} {2} 0 {3}", pt.X, pt.Y, height, text))
    End Sub

    Public Sub Close()
        sw.Close()
    End Sub
End Class
End Namespace
