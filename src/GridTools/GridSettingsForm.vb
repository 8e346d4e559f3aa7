Option Compare Text
Option Strict Off
Option Explicit On

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices

Imports Autodesk.AutoCAD.DatabaseServices

Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput

Namespace GridTools
Partial Friend Class GridSettingsForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' GridPoint is a value type, so assignment copies it; editing a copy leaves the original
	''' unchanged.
	''' </summary>
	Private Structure GridPoint
		Dim Position As Point3d
		Dim IsSelected As Boolean
		Dim Row As Integer
		Dim Column As Integer
		Dim Spacing As Double
		Dim Offset As Double
		''' <summary>
		''' Text is Nothing, not an empty string, until assigned.
		''' </summary>
		Dim Text As String
	End Structure
	Private Structure LabelRecord
		Dim IsVisible As Boolean
		Dim Index As Integer
		Dim Name As String
		Dim Level As Integer
		Dim Origin As Point3d
		Dim Height As Double
		Dim Width As Double
		Dim Rotation As Double
	End Structure

	''' <summary>
	''' These flags start False when the form is created.
	''' </summary>
	Private isLoaded As Boolean
	Private isModified As Boolean
	Private isPicking As Boolean
End Class
End Namespace
