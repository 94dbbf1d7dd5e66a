' Declares the form-level fields for the MELF window's toolbar, its print and page-setup dialogs,
' a pan-and-zoom context menu, a message panel and a settings tab. Every field is WithEvents, so
' any method with a Handles clause naming one binds to whatever instance the field currently
' holds, and assigning a new instance moves those handlers to it.
Imports System.IO.StreamWriter
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.Office.Interop.Outlook
Imports System.Data.OleDb
Imports System.Resources

Partial Public Class MELF
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolBarButton shows an image only by index into the ImageList assigned to its ToolBar.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' PageSetupDialog throws ArgumentException from ShowDialog unless its Document, PageSettings
    ''' or PrinterSettings is set first.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' ToolBarButton items raise no click event of their own; a click on any of them arrives
    ''' through this toolbar's ButtonClick event, with the pressed button in the event arguments.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Unlike toolbar buttons, each MenuItem in this context menu raises its own Click event.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton

#End Region

End Class
