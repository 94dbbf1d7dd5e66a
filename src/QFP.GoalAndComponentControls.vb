' Declares the controls of the QFP window as Friend WithEvents fields, and inherits Form so that
' QFP is a Windows Forms window. Each field is Nothing until a control is assigned to it. Because
' the fields are WithEvents, any method with a Handles clause on one of them is attached when a
' control is assigned and detached from the old control. Since the class is Partial, every other
' part of QFP reads and writes these same fields.
Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accessing a member of any field here before it is assigned throws NullReferenceException.
    ''' </summary>
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents LabelZ2max As System.Windows.Forms.Label
    Friend WithEvents LabelG2min As System.Windows.Forms.Label
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelLandName As System.Windows.Forms.Label
    ''' <summary>
    ''' Every txt-prefixed field is a Label, so code sets its Text and the user cannot type into it.
    ''' </summary>
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelGYmin As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMax As System.Windows.Forms.Label
    Friend WithEvents txtInsideMax As System.Windows.Forms.Label
    Friend WithEvents txtOutsideMin As System.Windows.Forms.Label
    Friend WithEvents txtOutsideMax As System.Windows.Forms.Label
    Friend WithEvents txtInsideMin As System.Windows.Forms.Label
    Friend WithEvents txtOutSideGoal As System.Windows.Forms.Label
    Friend WithEvents txtInsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelInside As System.Windows.Forms.Label
    Friend WithEvents LabelOutside As System.Windows.Forms.Label
    ''' <summary>
    ''' These two goal fields are TextBoxes and accept typed input, unlike the txt-prefixed goal
    ''' Labels above.
    ''' </summary>
    Friend WithEvents TextBoxInsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOutsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is a Boolean, so a single property tells whether this box is ticked.
    ''' </summary>
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents LabelMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelMinGy As System.Windows.Forms.Label
    Friend WithEvents PictureBoxleadStyle As System.Windows.Forms.PictureBox
    Friend WithEvents LabelLeadStyle As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so a numeric entry here must be parsed before use. Text
    ''' that is not a number must also be handled.
    ''' </summary>
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each min and max pair in this block is two separate TextBoxes, so any ordering between them
    ''' is not enforced by the controls.
    ''' </summary>
    Friend WithEvents TextBoxT1max As System.Windows.Forms.TextBox
    Friend WithEvents LabelT1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW1min As System.Windows.Forms.TextBox
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW2max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW2min As System.Windows.Forms.TextBox
    Friend WithEvents LabelW2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A handler for this CheckBox is attached only while the field holds a control.
    ''' </summary>
    Friend WithEvents CheckBoxTab As System.Windows.Forms.CheckBox
    Friend WithEvents LabelX2 As System.Windows.Forms.Label
    Friend WithEvents LabelY2 As System.Windows.Forms.Label
    Friend WithEvents txtX2 As System.Windows.Forms.Label
    Friend WithEvents txtY2 As System.Windows.Forms.Label
    Friend WithEvents LabelGmin As System.Windows.Forms.Label
    Friend WithEvents txtGmin As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons with the same parent container uncheck each other automatically. Which radio
    ''' buttons exclude each other depends on the parent each is added to.
    ''' </summary>
    Friend WithEvents RadioButtonPin1Top As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPin1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPin1Side As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
    Friend WithEvents PanelComponent2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    ''' <summary>
    ''' As with the pin radio buttons, these two exclude each other only if they share a parent.
    ''' </summary>
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
End Class
