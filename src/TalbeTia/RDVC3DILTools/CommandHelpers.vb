Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports AcAp = Autodesk.AutoCAD.ApplicationServices.Application

Namespace TalbeTia.RDVC3DILTools
''' <summary>
''' Prompts and drawing changes that the commands share.
''' </summary>
Public Module CommandHelpers

    Public ReadOnly Property ActiveEditor As Editor
        Get
            Return AcAp.DocumentManager.MdiActiveDocument.Editor
        End Get
    End Property

    Public ReadOnly Property ActiveDatabase As Database
        Get
            Return AcAp.DocumentManager.MdiActiveDocument.Database
        End Get
    End Property

    ''' <summary>
    ''' Asks for one object of type T; Nothing, with a line on the command line, when none is given.
    ''' </summary>
    Public Function PickObject(Of T As Entity)(ByVal message As String) As T
        Dim opt As New PromptEntityOptions(vbLf & message)
        opt.SetRejectMessage(vbLf & "Select a " & GetType(T).Name & ".")
        opt.AddAllowedClass(GetType(T), False)
        Dim res As PromptEntityResult = ActiveEditor.GetEntity(opt)
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "Nothing selected." & vbLf)
            Return Nothing
        End If
        Return res.ObjectId.GetObject(OpenMode.ForRead)
    End Function

    ''' <summary>
    ''' Asks for objects whose DXF names fit dxfNames (such as "LINE,ARC"); an empty array, with a line
    ''' on the command line, when none is given.
    ''' </summary>
    Public Function SelectObjects(ByVal message As String, ByVal dxfNames As String) As ObjectId()
        Dim opt As New PromptSelectionOptions()
        opt.MessageForAdding = vbLf & message
        Dim res As PromptSelectionResult = ActiveEditor.GetSelection(opt, New SelectionFilter(New TypedValue() {New TypedValue(DxfCode.Start, dxfNames)}))
        If res.Status <> PromptStatus.OK Then
            ActiveEditor.WriteMessage(vbLf & "Nothing selected." & vbLf)
            Return New ObjectId() {}
        End If
        Return res.Value.GetObjectIds()
    End Function

    ''' <summary>
    ''' Asks for a file with frmGetFile (mode 1 open, 2 save) in the drawing's folder; "" when cancelled.
    ''' </summary>
    Public Function AskFileName(ByVal title As String, ByVal filter As String, ByVal defaultName As String, ByVal mode As Integer) As String
        Dim frm As New frmGetFile
        frm.DialogTitle = title
        frm.FilesOfType = filter
        frm.FileNameText = defaultName
        frm.FileDialogModeNum = mode
        AcAp.ShowModalDialog(frm)
        If frm.FileNameText = "" Then ActiveEditor.WriteMessage(vbLf & "No file given." & vbLf)
        Return frm.FileNameText
    End Function

    ''' <summary>
    ''' Adds the entities to model space in one transaction and gives back their ids.
    ''' </summary>
    Public Function AddToModelSpace(ByVal ParamArray entities() As Entity) As ObjectId()
        Return AddToSpace(BlockTableRecord.ModelSpace, entities)
    End Function

    ''' <summary>
    ''' Adds the entities to the named space (model or paper) in one transaction.
    ''' </summary>
    Public Function AddToSpace(ByVal spaceName As String, ByVal entities() As Entity) As ObjectId()
        Dim ids As New List(Of ObjectId)
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim bt As BlockTable = tr.GetObject(ActiveDatabase.BlockTableId, OpenMode.ForRead)
            Dim ms As BlockTableRecord = tr.GetObject(bt(spaceName), OpenMode.ForWrite)
            For Each ent In entities
                ids.Add(ms.AppendEntity(ent))
                tr.AddNewlyCreatedDBObject(ent, True)
            Next
            tr.Commit()
        End Using
        Return ids.ToArray()
    End Function

    ''' <summary>
    ''' Makes the layer if the drawing lacks it; an empty name means layer 0.
    ''' </summary>
    Public Function EnsureLayer(ByVal layerName As String) As String
        If layerName Is Nothing OrElse layerName.Trim() = "" Then Return "0"
        Using tr As Transaction = ActiveDatabase.TransactionManager.StartTransaction()
            Dim lt As LayerTable = tr.GetObject(ActiveDatabase.LayerTableId, OpenMode.ForRead)
            If Not lt.Has(layerName) Then
                Dim ltr As New LayerTableRecord()
                ltr.Name = layerName
                lt.UpgradeOpen()
                lt.Add(ltr)
                tr.AddNewlyCreatedDBObject(ltr, True)
            End If
            tr.Commit()
        End Using
        Return layerName
    End Function
End Module
End Namespace
