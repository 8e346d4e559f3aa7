' Lets the user choose a design surface and an existing-ground surface and set colour options. On
' load, the names of the drawing's TIN surfaces fill both combo boxes, and the design pick button
' can set the design combo from a surface picked in the drawing. Three check boxes each append a
' "* COLORS" line to one slot of ThisDrawing.Textstring, or clear that slot: design uses slot 4,
' existing uses slot 5 and difference uses slot 6. The angle pick button repeats a nested-entity
' prompt with keywords until an entity is picked or the prompt ends another way.
Option Compare Text

Imports Autodesk.AutoCAD.ApplicationServices

Namespace SurfaceDesignDialogs
Friend Class DesignOptionsForm
	Inherits System.Windows.Forms.Form

	Private Structure ParsedRecord
		Dim _isValid As Boolean
		Dim _index As Integer
		Dim _name As String
		Dim _count As Integer
		Dim _start As Double
		Dim _stop As Double
		Dim _increment As Double
		Dim _tolerance As Double
		Dim _scale As Double
	End Structure

	''' <summary>
	''' The button stays disabled while the prompt runs and is re-enabled on every way out; a failed
	''' call ends the prompt with its message on the command line.
	''' </summary>
	Private Sub cmdPickAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickAngle.Click

		On Error GoTo errorHandler

		cmdPickAngle.Enabled = False

        Dim prompt As String = vbCrLf & "Pick a space or draw it out: "

        Dim kwds(5) As String 'create kwds array to hold keywords

        kwds(0) = "First corner"
        kwds(1) = "FIrst corner window"
        kwds(2) = "From point"
        kwds(3) = "Window corners"
        kwds(4) = "ALL"
        kwds(5) = "POLygon"

        Dim prOptions As Autodesk.AutoCAD.EditorInput.PromptNestedEntityOptions
        Dim prSelectionResults As Autodesk.AutoCAD.EditorInput.PromptNestedEntityResult

        prOptions = New Autodesk.AutoCAD.EditorInput.PromptNestedEntityOptions(prompt)

        'define the string as having keywords in it; a keyword holds no space, so "-" stands for it.
        Dim names As String = Replace(String.Join("/", kwds), " ", "-")
        ' Spaces in the keywords become hyphens, so the message reads "Pick a space or draw it out
        ' [First-corner/FIrst-corner-window/From-point/Window-corners/ALL/POLygon]:" and the
        ' keyword list is the same six names joined by spaces.
        prOptions.SetMessageAndKeywords(Replace(prompt, ":", " [" & names & "]:"), Replace(names, "/", " "))

        Do

            ' Each pass re-issues the same prompt, so choosing a keyword comes back here for
            ' another pick.
            prSelectionResults = ThisDrawing.Editor.GetNestedEntity(prOptions)
            If prSelectionResults.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.Keyword Then

                Dim prStringResultsKey As Autodesk.AutoCAD.EditorInput.PromptStringOptions
                prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")
                prStringResultsKey.AllowSpaces = False

                ' The keyword arrives hyphenated; lowercasing it and turning hyphens back into
                ' spaces lets it match the case labels, so "Window-corners" becomes "window
                ' corners".
                Select Case (LCase(prSelectionResults.StringResult).Replace("-", " "))
                    Case "first corner window"

                        prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")
                        prStringResultsKey.AllowSpaces = False

                    Case "from point"

                        prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")

                    Case "window corners"

                        prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")

                    Case "all"

                        prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")

                    Case "polygon"

                        prStringResultsKey = New Autodesk.AutoCAD.EditorInput.PromptStringOptions(vbCrLf & "Enter selection: ")
                End Select

            ElseIf prSelectionResults.Status = Autodesk.AutoCAD.EditorInput.PromptStatus.OK Then

                ' A picked entity leaves the loop and falls through to loopExit, which re-enables
                ' the button.
                Exit Do
            Else

                ' Cancel or any other status leaves at once and skips loopExit, so the button is
                ' re-enabled here.
                cmdPickAngle.Enabled = True
                Exit Sub

            End If

        Loop

        GoTo loopExit
errorHandler:
        ThisDrawing.Editor.WriteMessage(vbLf & Err.Description & vbLf)
        ' Resume clears the error and jumps to loopExit, so the button is enabled after a failure
        ' too.
        Resume loopExit
loopExit:
        cmdPickAngle.Enabled = True

	End Sub

    Private Sub chkDes_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDes.CheckStateChanged
        If Me.chkDes.CheckState = System.Windows.Forms.CheckState.Checked Then

            ' Checking adds a new line to whatever slot 4 holds, so an empty slot becomes CR LF
            ' then "* COLORS"; unchecking empties the whole slot, not just that line.
            ThisDrawing.Textstring(4) = ThisDrawing.Textstring(4) & vbCrLf & "* COLORS"
        Else

            ThisDrawing.Textstring(4) = ""

        End If

	End Sub

    Private Sub chkExist_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExist.CheckStateChanged
        If Me.chkExist.CheckState = System.Windows.Forms.CheckState.Checked Then

            ' Same rule as the design box, applied to slot 5.
            ThisDrawing.Textstring(5) = ThisDrawing.Textstring(5) & vbCrLf & "* COLORS"
        Else

            ThisDrawing.Textstring(5) = ""

        End If

	End Sub

    Private Sub chkDiff_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDiff.CheckStateChanged
        If Me.chkDiff.CheckState = System.Windows.Forms.CheckState.Checked Then

            ' Same rule again, applied to slot 6.
            ThisDrawing.Textstring(6) = ThisDrawing.Textstring(6) & vbCrLf & "* COLORS"
        Else

            ThisDrawing.Textstring(6) = ""

        End If

	End Sub

	''' <summary>
	''' The visible "..." of the design frame: picks the design surface in the drawing.
	''' </summary>
	Private Sub cmdPickBase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickBase.Click

		' If no surface is picked the result is Nothing and the combo keeps its text.
		Dim s = TalbeTia.RDVC3DILTools.PickObject(Of Autodesk.Civil.DatabaseServices.Surface)("Select the design surface:")
		If s IsNot Nothing Then comboDesign.Text = s.Name

	End Sub

	''' <summary>
	''' Lists the drawing's TIN surfaces in both combos.
	''' </summary>
	Private Sub DesignOptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' One name array feeds both combos, so they list the same surfaces in the same order.
		Dim names = TinVolume.TinVolumeForm.SurfacesOf(GetType(Autodesk.Civil.DatabaseServices.TinSurface)).Select(Function(s) s.Name).ToArray()
		comboDesign.Items.AddRange(names)
		comboEG.Items.AddRange(names)
	End Sub

	''' <summary>
	''' The normal path jumps past the handler, and an error resumes at the same label, so either
	''' way the button ends up enabled.
	''' </summary>
	Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		On Error GoTo errorHandler

			Command3.Enabled = False

		GoTo loopExit
errorHandler:
		Resume loopExit
loopExit:
		Command3.Enabled = True

	End Sub

End Class
End Namespace
