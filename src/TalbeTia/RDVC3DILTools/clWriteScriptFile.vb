Namespace TalbeTia.RDVC3DILTools
' <summary>Writes AutoCAD script files.</summary>
Public Class clWriteScriptFile
End Class
End Namespace
