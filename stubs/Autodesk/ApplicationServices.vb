' Stand-in for the host's Autodesk.AutoCAD.ApplicationServices namespace: the application, its
' open drawings and modal dialogs.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Namespace Autodesk.AutoCAD.ApplicationServices
    Public NotInheritable Class Application
        Private Shared ReadOnly _documents As New DocumentCollection
        Private Sub New()
        End Sub
        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                Return _documents
            End Get
        End Property
        ''' <summary>The host's release: 24.2 stands for the 2023 release.</summary>
        Public Shared ReadOnly Property Version As Version
            Get
                ' This stub always reports 24.2, whereas AutoCAD reports the release that is
                ' running.
                Return New Version(24, 2)
            End Get
        End Property
        Public Shared Function ShowModalDialog(formToShow As Form) As DialogResult
            Return formToShow.ShowDialog()
        End Function
        Public Shared Function ShowModalDialog(owner As IWin32Window, formToShow As Form, persistSizeAndPosition As Boolean) As DialogResult
            ' The persistSizeAndPosition argument is ignored here, whereas AutoCAD uses it to
            ' remember the dialog's size and position.
            Return formToShow.ShowDialog(owner)
        End Function
        Public Shared Sub ShowModelessDialog(formToShow As Form)
            formToShow.Show()
        End Sub
        Public Shared Sub ShowAlertDialog(message As String)
            ' This stub writes the message to the console, whereas AutoCAD shows it in an alert
            ' box.
            Console.WriteLine(message)
        End Sub
        ''' <summary>DWGPREFIX and DWGNAME come from the active drawing's file.</summary>
        Public Shared Function GetSystemVariable(name As String) As Object
            Dim f = If(DocumentManager.MdiActiveDocument?.Database.Filename, "")
            Select Case name.ToUpperInvariant()
                Case "DWGPREFIX"
                    Return If(f = "", Environment.CurrentDirectory, IO.Path.GetDirectoryName(f)) & IO.Path.DirectorySeparatorChar
                Case "DWGNAME"
                    Return If(f = "", "Drawing1.dwg", IO.Path.GetFileName(f))
            End Select
            Return Nothing
        End Function
    End Class

    Public Class DocumentCollection
        Implements IEnumerable
        Private ReadOnly _docs As New List(Of Document)
        Public Property MdiActiveDocument As Document
        Public ReadOnly Property Count As Integer
            Get
                Return _docs.Count
            End Get
        End Property
        ''' <summary>Opens a drawing file into a new document and makes it the active one.</summary>
        Public Function Open(fileName As String) As Document
            Dim db As New Database()
            db.ReadDwgFile(fileName, IO.FileShare.Read, True, "")
            Return Add(db)
        End Function
        Public Function Add(db As Database) As Document
            Dim d As New Document(db)
            _docs.Add(d)
            MdiActiveDocument = d
            Return d
        End Function
        Public Sub CloseAll()
            _docs.Clear()
            MdiActiveDocument = Nothing
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _docs.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property Database As Database
        Public ReadOnly Property Editor As Editor
        Public ReadOnly Property UserData As New Hashtable
        Friend Sub New(db As Database)
            Database = db
            Editor = New Editor(Me)
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return If(Database.Filename = "", "Drawing1.dwg", Database.Filename)
            End Get
        End Property
        Public Function LockDocument() As DocumentLock
            ' The lock returned here does nothing on creation or on Dispose, whereas AutoCAD's
            ' lock holds the document until it is disposed.
            Return New DocumentLock
        End Function
    End Class

    Public Class DocumentLock
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
