Namespace GridBlockDesigner
''' <summary>
''' Help window of the grid block dialog.
''' </summary>
Public Class Form33
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Help"
        ClientSize = New Size(360, 150)
        ' One label fills the fixed 360 by 150 client area and wraps both help texts to its width;
        ' the two vbCrLf pairs leave a blank line between the grid block text and the north block
        ' text.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10),
            .Text = "Grid block: crosses with coordinate texts across the model area that the viewport shows, at the grid interval." & vbCrLf & vbCrLf &
                    "North block: a north arrow placed at a point you pick."})
    End Sub
End Class
End Namespace
