' Declares the controls of the CAE form and the class-level state that the rest of the class
' shares. The controls are wired with WithEvents. The fields fall into groups: caption text,
' calculation output text, integer pad and body dimensions, drawing scale and view offsets, entry
' and enable flags, screen and print colour preferences, library search and file state, and mouse
' zoom tracking. No field is initialised here, so each one starts at its type's default value.
Imports Microsoft.Win32
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Printing


Partial Public Class CAE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls' events through Handles clauses,
    ''' and Friend makes each control reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ContextMenu and MenuItem are the classic Windows Forms menu types rather than
    ''' ContextMenuStrip, so items belong to the menu's MenuItems collection.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' An IContainer can hold non-control components so they can be disposed as one group.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    'Caption Control
    Dim TitleType As String
    Dim TitleView As String
    Dim TitleCalc As String

    Dim MatchTol As Single

    Dim InputFromLocalSearch As Boolean

    'Calc Output
    Dim ListviewSelectedPart As String
    Dim txtMsg As String
    Dim txtPreview As String
    Dim txtWarning As String

    'PreCalc
    Dim LandName As String

    ''' <summary>
    ''' Every dimension in this block is an Integer, so only whole numbers are stored. A Double
    ''' assigned through CInt or an implicit conversion rounds half to even, so 2.5 becomes 2 and
    ''' 3.5 becomes 4.
    ''' </summary>
    Dim Body As Integer
    Dim Body2 As Integer
    Dim Body4 As Integer

    Dim TermW As Integer
    Dim TermT As Integer

    Dim LeadSpace As Integer
    Dim LeadSpace2 As Integer
    Dim BodyZ As Integer
    Dim BodyZ2 As Integer

    Dim PadH As Integer
    Dim PadW As Integer
    Dim PadC As Integer

    Dim CYW As Integer
    Dim CYH As Integer

    Dim SilkW As Integer
    Dim SilkH As Integer

    Dim PadW2 As Integer
    Dim PadH2 As Integer
    Dim HalfC As Integer
    Dim SilkW2 As Integer
    Dim SilkW4 As Integer
    Dim SilkH2 As Integer
    Dim SilkH4 As Integer
    Dim TermT2 As Integer
    Dim TermW2 As Integer
    Dim TermZ2 As Integer

    ''' <summary>
    ''' DrawScale and DrawScaleInit are Single and can hold fractions, while the window, origin,
    ''' offset and maximum values below them are whole-number Integers.
    ''' </summary>
    Dim DrawScale As Single
    Dim DrawScaleInit As Single
    Dim WindowW As Integer
    Dim WindowH As Integer
    Dim OriginW As Integer
    Dim OriginH As Integer
    Dim OriginCYW As Integer
    Dim OriginCYH As Integer
    Dim OriginBodyW As Integer
    Dim OriginBodyH As Integer
    Dim OriginLeadW As Integer
    Dim OriginLeadH As Integer
    Dim OffsetWHome As Integer
    Dim OffsetHHome As Integer
    Dim OffsetW As Integer
    Dim OffsetH As Integer
    Dim MaxW As Integer
    Dim MaxH As Integer

    ''' <summary>
    ''' Class-level Booleans start as False, so every flag declared from here down to TrimHeel and
    ''' EnableResize is off until something sets it.
    ''' </summary>
    Dim InputL As Boolean
    Dim InputS As Boolean
    Dim InputT As Boolean
    Dim EntryOK As Boolean
    Dim EnableFirstDraw As Boolean

    Dim CalculateEnabled As Boolean
    Dim PlotEnabled As Boolean

    Dim DrawDimens As Boolean
    Dim DrawPinNumbers As Boolean
    Dim DrawSilk As Boolean

    Dim TrimHeel As Boolean
    Dim EnablePreview As Boolean
    Dim EnableResize As Boolean

    Dim usrNameSuffix As String

    'Goal Process Variables
    Dim Process As Integer
    ''' <summary>
    ''' A two-dimensional Double array declared without bounds is Nothing until it is sized with
    ''' ReDim or assigned, and indexing it before then throws NullReferenceException.
    ''' </summary>
    Dim CAEProc(,) As Double
    Dim CAEProcessStart As Integer

    'CAE Preference Variables
    Dim scrBackcolor As System.Drawing.Color
    Dim scrComponentLine As System.Drawing.Color
    Dim scrComponentTerminal As System.Drawing.Color
    Dim scrSilk As System.Drawing.Color
    Dim scrDot As System.Drawing.Color
    Dim scrGoal As System.Drawing.Color
    Dim scrAssembly As System.Drawing.Color
    Dim scrCourtyard As System.Drawing.Color
    Dim scrLand As System.Drawing.Color
    Dim scrText As System.Drawing.Color
    Dim scrGrid As System.Drawing.Color

    Dim grBackcolor As System.Drawing.Color
    Dim grComponentLine As System.Drawing.Color
    Dim grComponentTerminal As System.Drawing.Color
    Dim grSilk As System.Drawing.Color
    Dim grDot As System.Drawing.Color
    Dim grGoal As System.Drawing.Color
    Dim grAssembly As System.Drawing.Color
    Dim grCourtyard As System.Drawing.Color
    Dim grLand As System.Drawing.Color
    Dim grText As System.Drawing.Color
    Dim grGrid As System.Drawing.Color

    ''' <summary>
    ''' There is one Boolean each for component, goal, assembly, silk, courtyard and land, and all
    ''' six start as False.
    ''' </summary>
    Dim ComponentIsTop As Boolean
    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim CourtyardIsTop As Boolean
    Dim LandIsTop As Boolean

    'Drawing Variables
    Dim Gr As Graphics
    Dim Pn As Pen
    Dim StartW As Single
    Dim StartH As Single
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer
    Dim Offset As Integer

    Dim TextStr As String
    Dim TextFont As System.Drawing.Font

    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String

    Dim Enableload As Boolean
    Dim PFileName As String
    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue, so any real file timestamp compares as
    ''' later than it.
    ''' </summary>
    Dim PFileLastWriteTime As DateTime
    Dim SearchLandName As String
    Dim LandNameColumn As Integer
    Dim NumberofAttributes As Integer
    ''' <summary>
    ''' Attributes, Values and ColumnText are arrays declared without bounds and stay Nothing until
    ''' they are assigned.
    ''' </summary>
    Dim Attributes() As String
    Dim Attribute As String
    Dim Values() As String
    Dim strComponent As String
    Dim ColumnText() As String
    Dim Value As String
    Dim Found As Boolean
    Dim FatalError As Boolean

    Dim LItem As ListViewItem
    ''' <summary>
    ''' A SelectedListViewItemCollection is tied to the ListView it came from and reflects that
    ''' list's current selection.
    ''' </summary>
    Dim LItems As ListView.SelectedListViewItemCollection

    Dim OldSearchStr As String
    Dim NewSearchStr As String
    Dim LastLibIndex As Integer
    Dim DatPath As String
    Dim DatFile As String

    Dim Zooming As Boolean
    Dim MouseMoved As Boolean
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim StartZoomX As Integer
    Dim StartZoomY As Integer
    Dim SizeX As Integer
    Dim SizeY As Integer

    ''' <summary>
    ''' A Bitmap can be drawn on through Graphics.FromImage and holds its pixel memory until it is
    ''' disposed.
    ''' </summary>
    Dim GrPrint As Bitmap
    Dim PageNumber As Integer

    'Print Preview
    Dim ptrBackcolor As System.Drawing.Color
    Dim ptrPrimaryForecolor As System.Drawing.Color
    Dim ptrSecondaryForecolor As System.Drawing.Color

End Class
