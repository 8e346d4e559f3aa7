' Stand-in for the host's Autodesk.AutoCAD.Runtime namespace: the load and command attributes.
Namespace Autodesk.AutoCAD.Runtime
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    <Flags>
    Public Enum CommandFlags
        Modal = 0
        Transparent = 1
        UsePickSet = 2
        Redraw = 4
        Session = &H200000
    End Enum

    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute
        Public ReadOnly Property GlobalName As String
        Public ReadOnly Property Flags As CommandFlags
        ''' <summary>
        ''' Only the name and name-with-flags constructors exist here; AutoCAD's
        ''' CommandMethodAttribute also has constructors that take a group name and a localized name
        ''' id.
        ''' </summary>
        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub
        Public Sub New(globalName As String, flags As CommandFlags)
            Me.GlobalName = globalName
            Me.Flags = flags
        End Sub
    End Class

    Public Enum ErrorStatus
        OK = 0
        InvalidInput = 5
        NotApplicable = 3
        PointNotOnEntity = 54
        KeyNotFound = 410
        DuplicateRecordName = 108
    End Enum

    Public Class Exception
        Inherits System.Exception
        Public ReadOnly Property ErrorStatus As ErrorStatus
        Public Sub New(status As ErrorStatus)
            MyBase.New(status.ToString())
            ErrorStatus = status
        End Sub
        Public Sub New(status As ErrorStatus, message As String)
            MyBase.New(message)
            ErrorStatus = status
        End Sub
    End Class
End Namespace
