' Declares the form's toolbar, labels, text boxes, radio buttons, panels, group boxes and print
' components as Friend WithEvents fields. WithEvents lets methods of the class handle their events
' through Handles clauses, and Friend lets code in the same assembly reach them. Declaring them
' creates no controls: each field stays Nothing until a control is assigned, so reading one
' earlier throws a NullReferenceException.
Partial Public Class BGA
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ToolBar shows ToolBarButton objects held in its Buttons collection, and a button click is
    ''' raised as the toolbar's ButtonClick event, not as an event of the button field.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelVariation As System.Windows.Forms.Label
    Friend WithEvents TextBoxBallVar As System.Windows.Forms.TextBox
    Friend WithEvents LabelBallNom As System.Windows.Forms.Label
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents PanelComponent2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBallPercent As System.Windows.Forms.TextBox
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the txt prefix, this field and the other txt fields are Labels, so they show values
    ''' but the user cannot type into them.
    ''' </summary>
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonRecalculate As System.Windows.Forms.Button
    Friend WithEvents TextBoxTotalBalls As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonCBalls As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNCBalls As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMMC As System.Windows.Forms.Label
    Friend WithEvents LabelLMC As System.Windows.Forms.Label
    Friend WithEvents txtMMC As System.Windows.Forms.Label
    Friend WithEvents txtLMC As System.Windows.Forms.Label
    Friend WithEvents LabelPeriphery As System.Windows.Forms.Label
    Friend WithEvents txtPeriphery As System.Windows.Forms.Label
    Friend WithEvents txtPinsTotal As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' WithEvents here lets a method handle PrintPage to draw each page; the page setup and preview
    ''' dialogs act on this document only once their Document property refers to it.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TextBoxRowPitch As System.Windows.Forms.TextBox
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents TextBoxColumnPitch As System.Windows.Forms.TextBox
    Friend WithEvents LabelE1 As System.Windows.Forms.Label
    Friend WithEvents txtPitchE1 As System.Windows.Forms.Label
    Friend WithEvents LabelPitchE2 As System.Windows.Forms.Label
    Friend WithEvents txtPitchE2 As System.Windows.Forms.Label
    Friend WithEvents LabelPM As System.Windows.Forms.Label
    Friend WithEvents PanelLGASettings As System.Windows.Forms.Panel
    Friend WithEvents PanelBallNom As System.Windows.Forms.Panel

End Class
