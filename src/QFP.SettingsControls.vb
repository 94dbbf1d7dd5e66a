' Declares the QFP form's check boxes, labels, text boxes, combo boxes, buttons, group boxes, tab
' pages, list view, picture box and file dialog as fields that the rest of the class reads, sets
' and handles events from.
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Partial Class QFP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Friend, so code anywhere in the assembly can reach it, and WithEvents, so a
    ''' QFP method whose Handles clause names the field follows whatever control the field holds;
    ''' the field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The txt-prefixed fields are Labels, not TextBoxes, so values written to their Text are shown
    ''' to the user but cannot be typed into.
    ''' </summary>
    Friend WithEvents txtGYmin As System.Windows.Forms.Label
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelS2 As System.Windows.Forms.Label
    Friend WithEvents LabelS1 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so any numeric setting entered here must be parsed before
    ''' use.
    ''' </summary>
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 while nothing is selected, so code reading the chosen
    ''' item has to allow for that case.
    ''' </summary>
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGy As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinG As System.Windows.Forms.Label
    Friend WithEvents txtAmin As System.Windows.Forms.Label
    Friend WithEvents txtBmin As System.Windows.Forms.Label
    Friend WithEvents txtHmin As System.Windows.Forms.Label
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents txtS1min As System.Windows.Forms.Label
    Friend WithEvents txtS1max As System.Windows.Forms.Label
    Friend WithEvents txtS2min As System.Windows.Forms.Label
    Friend WithEvents txtS2max As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelPitch As System.Windows.Forms.Label
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    ''' <summary>
    ''' Disabling or hiding a GroupBox also disables or hides the controls it contains.
    ''' </summary>
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxfid As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxPinsTotal As System.Windows.Forms.TextBox
    ''' <summary>
    ''' FileName from this dialog only holds a user's choice when ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    ''' <summary>
    ''' Declaring TabPageComp and TabPageLand does not place them inside TabControl1; they appear as
    ''' tabs only once added to its TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage

    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage

    Friend WithEvents LabelSide As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label

    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents LabelC2 As System.Windows.Forms.Label

End Class
