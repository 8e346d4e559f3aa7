Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.Civil.ApplicationServices
Imports Autodesk.Civil.DatabaseServices

Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Shows or hides the markers of every subassembly in the active drawing.
''' </summary>
Public Class cls1_SubAssemblieVisibility
    Public WriteOnly Property SetVisibility As Boolean
        Set(ByVal value As Boolean)
            ChangeAll(Sub(sa) sa.MarkerVisible = value)
        End Set
    End Property

    ''' <summary>
    ''' Applies the change to every subassembly of the drawing in one transaction.
    ''' </summary>
    Public Shared Sub ChangeAll(ByVal change As Action(Of Subassembly))
        Dim n As Integer = 0
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            For Each id As ObjectId In CivilApplication.ActiveDocument.SubassemblyCollection
                change(tr.GetObject(id, OpenMode.ForWrite))
                n += 1
            Next
            tr.Commit()
        End Using
        ActiveEditor.WriteMessage(vbLf & n & " subassemblies changed." & vbLf)
    End Sub
End Class
End Namespace
