' A Windows Forms form whose state is all declared as fields: control references, drawing colors,
' layer on/off and top flags, integer geometry for leads, terminals, pads, courtyard, silk and
' body, scale and window sizes, search and list-view state, mouse zoom coordinates, and a bitmap
' with a page counter. Each field is private to the form or Friend to the assembly, so any method
' of the form can read or change it directly.
Partial Public Class LCC
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' Friend makes each control reachable from any code in the same assembly, not only from this
    ''' form.
    ''' </summary>
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox's Text is a String, so a limit typed here is text until it is converted to a
    ''' number.
    ''' </summary>
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so checking one of them
    ''' clears the others in that container.
    ''' </summary>
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the radio buttons, these check boxes are independent, so any combination of them can
    ''' be checked at once.
    ''' </summary>
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents LabelL1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxL1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL1min As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelPinsB As System.Windows.Forms.Label
    Friend WithEvents LabelPinsA As System.Windows.Forms.Label
    Friend WithEvents LabelL2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxL2max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL2min As System.Windows.Forms.TextBox
    Friend WithEvents txtG2min As System.Windows.Forms.Label
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents txtZ2max As System.Windows.Forms.Label
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents txtGYmin As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' These control fields are outside the designer region but are declared the same way, as
    ''' Friend WithEvents references.
    ''' </summary>
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1max As System.Windows.Forms.TextBox
    Friend WithEvents LabelT1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox

    ''' <summary>
    ''' An array declared with empty parentheses stays Nothing until it is assigned or given bounds
    ''' with ReDim, so indexing it before then throws.
    ''' </summary>
    Private LCCLandName() As String
    Private ListviewSelectedPart As String

    Private txtMsg As String
    Private txtPreview As String
    Private txtWarning As String
    Private usrNameSuffix As String

    ''' <summary>
    ''' Color is a structure, so each of these holds Color.Empty until it is assigned.
    ''' </summary>
    Private grBackcolor, grComponentLine, grComponentTerminal, grSilk, grDot As Color
    Private grGoal, grAssembly, grCourtyard, grLand, grText, grGrid As Color

    ''' <summary>
    ''' Each Boolean field starts as False until it is set.
    ''' </summary>
    Private ComponentIsTop, GoalIsTop, AssemblyIsTop, SilkIsTop, CourtyardIsTop, LandIsTop As Boolean
    Private LeadSpanH, HalfLeadSpanH, LeadSpanW, HalfLeadSpanW As Integer 'Lead to lead span
    Private BodyZ, HalfBodyZ, BodyZ3 As Integer 'Package body length
    Private LeadH, HalfLeadH, LeadW, HalfLeadW As Integer
    Private OriginBodyW, OriginBodyH As Integer
    Private OriginLead1AH, OriginLead1BH, OriginLead1AW, OriginLead1BW, OriginLeadnAH, OriginLeadnBH, OriginLeadnAW, OriginLeadnBW As Integer

    Private PinCountH, PinCountH2, PinCountW, PinCountW2 As Integer
    ''' <summary>
    ''' drawPitch and the two scale fields are Single while the geometry fields are Integer, so
    ''' arithmetic that mixes them yields Single values.
    ''' </summary>
    Private drawPitch As Single
    Private PinCount As Integer
    Private TermT, TermW, TermLH, TermLW, TermZ, PadY, PadX, PadCH, PadCW, PadY2, CYVW, CYVH, SilkW, SilkH As Integer
    Private HalfPadX, HalfPadY, HalfPadY2, HalfCW, HalfCH, HalfSilkW, HalfSilkH As Integer
    Private HalfTermW, HalfTermT, TermZ2 As Integer
    Private DrawScale, DrawScaleInit As Single
    Private WindowW, WindowH, OriginW, OriginH As Integer
    Private OriginCYVW, OriginCYVH As Integer
    Private OriginPad1AW, OriginPad1AH, OriginPadnAW, OriginPadnAH As Integer
    Private OriginPad1BW, OriginPad1BH, OriginPadnBW, OriginPadnBH, OriginTermT As Integer
    Private OffsetW As Integer
    Private OffsetH As Integer
    Private MaxW As Integer
    Private MaxH As Integer

    Private EntryOK As Boolean
    Private DrawDimens As Boolean
    Private DrawPinNumbers As Boolean
    Private EnablePreview As Boolean

    ''' <summary>
    ''' Graphics, Pen, Font and Bitmap hold GDI+ resources and implement IDisposable. Keeping them
    ''' in fields keeps those resources alive until Dispose is called on them.
    ''' </summary>
    Private Gr As Graphics
    Private Pn As Pen
    Private StartW, StartH As Single
    Private EndWFit, EndWExtend, EndHFit, EndHExtend, AlignTo, Offset As Integer
    Private TextStr As String
    Private TextFont As Font

    Private ZENVEREXComponent, ZENVEREXProcess As String
    Private Enableload As Boolean
    Private PFileName As String
    ''' <summary>
    ''' Until it is set, this holds the default Date value, Date.MinValue.
    ''' </summary>
    Private PFileLastWriteTime As Date

    Private SearchLandName As String

    Private LandNameColumn As Integer
    Private NumberofAttributes As Integer
    Private Attributes() As String
    Private Attribute As String
    Private Values() As String
    Private Value As String
    Private strComponent As String
    Private ColumnText() As String

    Private Found, FatalError As Boolean
    Private LItem As ListViewItem
    ''' <summary>
    ''' A SelectedListViewItemCollection belongs to its ListView and reflects that control's current
    ''' selection, not a copy taken at the moment of assignment.
    ''' </summary>
    Private LItems As ListView.SelectedListViewItemCollection
    Private OldSearchStr, NewSearchStr As String
    Private LastLibIndex As Integer

    Private DatPath, DatFile As String

    Private MouseMoved As Boolean
    ''' <summary>
    ''' All of these coordinates and sizes start at zero until they are assigned.
    ''' </summary>
    Private MouseX, MouseY, StartZoomX, StartZoomY, SizeX, SizeY As Integer

    ''' <summary>
    ''' GrPrint is a Bitmap, so it keeps its pixel memory until it is disposed or replaced.
    ''' </summary>
    Private GrPrint As Bitmap
    Private PageNumber As Integer

End Class
