' Declares the OSC form's controls as fields in one part of the partial class. Each field is
' Nothing until a control object is assigned to it. WithEvents ties any handler with a Handles
' clause naming a field to whatever control that field currently holds. Option Strict Off lets
' this part of the class use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports office = Microsoft.Office.Core

Partial Public Class OSC
	Inherits System.Windows.Forms.Form
#Region "Form Designer "

	''' <summary>
	''' Assigning a new control to a WithEvents field detaches its Handles handlers from the old
	''' control and attaches them to the new one. Assigning Nothing leaves them attached to no
	''' control.
	''' </summary>
	Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
	Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
	Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
	Friend WithEvents LabelLandName As System.Windows.Forms.Label
	Friend WithEvents ButtonDemo As System.Windows.Forms.Button
	Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
	Friend WithEvents LabelTol As System.Windows.Forms.Label
	Friend WithEvents LabelSpaceMin As System.Windows.Forms.Label
	''' <summary>
	''' Despite the txt prefix, this is a Label, so its text is shown but cannot be edited by the
	''' user.
	''' </summary>
	Friend WithEvents txtSideMin As System.Windows.Forms.Label
	Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonReset As System.Windows.Forms.Button
	Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
	Friend WithEvents ButtonlibList As System.Windows.Forms.Button
	Friend WithEvents LabelLibrary As System.Windows.Forms.Label
	Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
	''' <summary>
	''' OpenFileDialog is a component, not a Control, so it never belongs to a Controls collection.
	''' ShowDialog blocks until the user closes the dialog.
	''' </summary>
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	''' <summary>
	''' A TabPage field shows its contents only once the page is in this TabControl's TabPages
	''' collection.
	''' </summary>
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
	Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
	Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
	Friend WithEvents txtSideGoal As System.Windows.Forms.Label
	Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
	Friend WithEvents LabelSideMax As System.Windows.Forms.Label
	Friend WithEvents LabelSideMin As System.Windows.Forms.Label
	''' <summary>
	''' Like txtSideMin, this txt-prefixed field is a Label, not a TextBox.
	''' </summary>
	Friend WithEvents txtGrid As System.Windows.Forms.Label
	Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
	Friend WithEvents LabelGrid As System.Windows.Forms.Label
	Friend WithEvents LabelMinGx As System.Windows.Forms.Label
	Friend WithEvents LabelMinG As System.Windows.Forms.Label
	Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
	Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
	Friend WithEvents ComboBoxLeadStyle As System.Windows.Forms.ComboBox
	''' <summary>
	''' Setting Value outside the Minimum to Maximum range throws ArgumentOutOfRangeException, so
	''' any value shown here must be clamped first.
	''' </summary>
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
	Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
	''' <summary>
	''' These two txt-prefixed fields are Labels as well.
	''' </summary>
	Friend WithEvents txtZ2max As System.Windows.Forms.Label
	Friend WithEvents txtG2min As System.Windows.Forms.Label
	Friend WithEvents PanelCompJL2 As System.Windows.Forms.Panel
	Friend WithEvents PanelCompSide2 As System.Windows.Forms.Panel
	Friend WithEvents PanelCompCorner2 As System.Windows.Forms.Panel
	Friend WithEvents LabelJLAmax As System.Windows.Forms.Label
	Friend WithEvents LabelSL2nom As System.Windows.Forms.Label
	Friend WithEvents LabelSWnom As System.Windows.Forms.Label
	Friend WithEvents LabelSL1nom As System.Windows.Forms.Label
	Friend WithEvents LabelSTnom As System.Windows.Forms.Label
	Friend WithEvents TextBoxSL2nom As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSPitch As System.Windows.Forms.TextBox
	Friend WithEvents LabelSPitch As System.Windows.Forms.Label
	Friend WithEvents LabelSHmax As System.Windows.Forms.Label
	Friend WithEvents TextBoxSHmax As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSWnom As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSL1nom As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSTnom As System.Windows.Forms.TextBox
	Friend WithEvents LabelJLWnom As System.Windows.Forms.Label
	Friend WithEvents LabelJLLnom As System.Windows.Forms.Label
	Friend WithEvents LabelJLHmax As System.Windows.Forms.Label
	Friend WithEvents TextBoxJLWnom As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxJLLnom As System.Windows.Forms.TextBox
	''' <summary>
	''' Since these fields are Friend, any code in the same assembly can read or replace them, not
	''' just this form.
	''' </summary>
	Friend WithEvents LabelJLBmax As System.Windows.Forms.Label
#End Region 
End Class
