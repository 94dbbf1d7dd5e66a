' Declares, as part of the form class SO, the controls and components that make up its window:
' value labels and group boxes, preview picture boxes, a progress bar, panels, pad-shape radio
' buttons, a context menu for home, zoom and pan, printing components, image lists and a toolbar.
' Each field is declared WithEvents, so methods elsewhere in the class can attach to its events
' with Handles clauses, and assigning a new object to a field moves those handlers onto it. Friend
' access lets other code in the same assembly reach the controls directly. Every field starts as
' Nothing and must be assigned before any of its members is used.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Microsoft.Win32
Imports System.Management
Imports ELMEDEX.AboutBox_LP_Generator
Imports System.Collections.SortedList

Partial Public Class SO
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' These fields hold references only; declaring them neither creates the controls nor adds them
    ''' to the form's Controls collection.
    ''' </summary>
    Friend WithEvents LabelLandName As System.Windows.Forms.Label
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents LabelOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelX2 As System.Windows.Forms.Label
    Friend WithEvents LabelY2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtGrid is a Label, not a TextBox, so the user cannot type into it despite its prefix; only
    ''' code can change its Text. The same holds for txtGmin.
    ''' </summary>
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckBox raises CheckedChanged when toggled, which a Handles clause on this WithEvents
    ''' field can pick up.
    ''' </summary>
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents txtGmin As System.Windows.Forms.Label
    Friend WithEvents LabelGmin As System.Windows.Forms.Label
    Friend WithEvents PictureBoxleadStyle As System.Windows.Forms.PictureBox
    Friend WithEvents LabelLeadStyle As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBoxPitch and TextBoxlandName are the only TextBox fields; their Text is a String, so
    ''' under Option Strict On any numeric use needs an explicit conversion.
    ''' </summary>
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents LabelPitch As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    ''' <summary>
    ''' Radio buttons clear each other only when they share the same parent container; checking one
    ''' then unchecks the other there.
    ''' </summary>
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PanelSettings1 As System.Windows.Forms.Panel
    Friend WithEvents PanelSettings2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ContextMenu and MenuItem are the older Windows Forms menu classes; each MenuItem raises
    ''' Click when chosen.
    ''' </summary>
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
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    ''' <summary>
    ''' PageSetupDialog and PrintPreviewDialog work on a PrintDocument through their Document
    ''' property, while the printed content itself is drawn in that document's PrintPage event.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all its buttons; a handler tells them apart by
    ''' comparing the event args' Button with these ToolBarButton fields.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBarButton acts as a separator only when its Style is set to Separator; its type alone
    ''' does not make it one.
    ''' </summary>
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
End Class
