' Declares the controls of the MELF window as form-level fields, so every part of this partial
' class can reach them by name. Each field is Friend, so other code in the same assembly can also
' read or replace it. Each is also WithEvents, so methods elsewhere in the class can bind to its
' events with a Handles clause. Every field starts as Nothing, and reading one before something
' assigns it throws NullReferenceException. Assigning a new instance moves any Handles bindings
' onto that new object.
Partial Public Class MELF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each text box keeps its entry as a String in its Text property, so code that treats an entry
    ''' as a number has to parse it and cope with an empty or non-numeric string.
    ''' </summary>
    Friend WithEvents TextBoxToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelZG As System.Windows.Forms.Label
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinG As System.Windows.Forms.Label
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    Friend WithEvents PanelComponent As System.Windows.Forms.Panel
    ''' <summary>
    ''' Although they carry a txt prefix, txtSmax and txtSmin are Labels, so they only show text set
    ''' by code and the user cannot type into them; the same holds for txtOutSideGoal,
    ''' txtInsideGoal, txtSideGoal and txtGrid.
    ''' </summary>
    Friend WithEvents txtSmax As System.Windows.Forms.Label
    Friend WithEvents txtSmin As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' OpenFileDialog1 is a component rather than a control, so it takes no place in the layout,
    ''' and its FileName is meaningful only after ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' TabPageComp and TabPageLand appear on screen only once they sit in a TabControl's TabPages
    ''' collection, such as that of TabControl1.
    ''' </summary>
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    Friend WithEvents LabelOutside As System.Windows.Forms.Label
    Friend WithEvents LabelInside As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelSide As System.Windows.Forms.Label
    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    Friend WithEvents txtOutSideGoal As System.Windows.Forms.Label
    Friend WithEvents txtInsideGoal As System.Windows.Forms.Label
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents LabelToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelToeMin As System.Windows.Forms.Label
    Friend WithEvents LabelToeMax As System.Windows.Forms.Label
    Friend WithEvents LabelHeelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMin As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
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
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ProgressBar1 throws ArgumentOutOfRangeException for a Value outside its Minimum to Maximum
    ''' range, so code that reports progress must keep values within that range.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel

End Class
