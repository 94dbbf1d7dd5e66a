' Declares the controls of the OSC form: an environment panel, a context menu of home, zoom and
' pan items, image lists, print preview and page setup dialogs with a print document, a toolbar, a
' message panel and a settings tab of solder joint labels. Each field is WithEvents, so handler
' methods anywhere in the partial class can attach to it with a Handles clause, and assigning a
' new control to a field moves those handlers onto the new instance. Option Strict Off applies
' only to this file, allowing late binding and implicit narrowing conversions in it.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Public Class OSC
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Friend scope makes every control here reachable from any code in the same assembly, not only
	''' from this form.
	''' </summary>
	Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
	Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
	''' <summary>
	''' Both dialogs work on a PrintDocument through their Document property, and PrintDocument1
	''' raises PrintPage for each page, which a Handles method can draw into.
	''' </summary>
	Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
	Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
	''' <summary>
	''' A ToolBarButton has no Click event of its own, so presses on any of these buttons arrive
	''' through the ToolBar's ButtonClick event, with the pressed button passed in the event
	''' arguments.
	''' </summary>
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
	''' <summary>
	''' Separators are declared as ToolBarButton as well, since the ToolBar's Buttons collection
	''' holds only that type.
	''' </summary>
	Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
	Friend WithEvents LabelUnits As System.Windows.Forms.Label
	Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
	Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
	Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
	Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
	Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
	Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
	Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
	Friend WithEvents LabelOuter As System.Windows.Forms.Label
	Friend WithEvents LabelInner As System.Windows.Forms.Label
	Friend WithEvents LabelOutside As System.Windows.Forms.Label
	Friend WithEvents LabelInside As System.Windows.Forms.Label
	Friend WithEvents PanelSolderJointOuterInner As System.Windows.Forms.Panel
	Friend WithEvents LabelOuterGoal As System.Windows.Forms.Label
	Friend WithEvents LabelOuterMin As System.Windows.Forms.Label
	Friend WithEvents LabelInnerMax As System.Windows.Forms.Label
	Friend WithEvents LabelouterMax As System.Windows.Forms.Label
	Friend WithEvents LabelInnerGoal As System.Windows.Forms.Label
	Friend WithEvents LabelInnerMin As System.Windows.Forms.Label
	Friend WithEvents PanelSettings As System.Windows.Forms.Panel
	Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
	Friend WithEvents PanelEnvironInnerOuter As System.Windows.Forms.Panel
	Friend WithEvents PanelSolderJointOutside2 As System.Windows.Forms.Panel
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtOutside As System.Windows.Forms.Label
	''' <summary>
	''' The order of these declarations does not set where buttons appear; that follows their order
	''' in the ToolBar's Buttons collection.
	''' </summary>
	Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents LabelEnvironment As System.Windows.Forms.Label

End Class
