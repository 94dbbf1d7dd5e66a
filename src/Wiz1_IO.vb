' Declares the controls, dialogs, event and fields of a Windows Forms form. The form covers
' library and part or decal naming, a choice of CAD output target and version, layer names, line
' and text sizes, mask pad values, an attribute list with a context menu, and email options.
' Controls are held WithEvents, so handler methods with Handles clauses bind to them. Shared
' fields keep one value per application domain that any code can read or set without a form
' instance. Option Strict Off, together with several Object-typed fields, lets member calls on
' those fields resolve only at run time.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports outlook = Microsoft.Office.Interop.Outlook
Imports System.Threading.Thread
Imports System.Net.Mail
Imports System.Security
Imports System.Security.Cryptography
Imports System.Configuration.Install
Imports System.Math
Imports System.Web
Imports System.Management

Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents ties handlers to the field rather than the object. Assigning a new Panel to this
    ''' field detaches every Handles-bound handler from the old object and attaches it to the new
    ''' one, and setting it to Nothing leaves no handlers attached.
    ''' </summary>
    Friend WithEvents PanelDecal As System.Windows.Forms.Panel
    Friend WithEvents PanelLayersAllegro As System.Windows.Forms.Panel
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents PanelSoldermask As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents PanelPastemask As System.Windows.Forms.Panel
    Friend WithEvents Panel3DOutline As System.Windows.Forms.Panel
    Friend WithEvents LabelPmask As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents PanelLayersCadstar As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is the older ContextMenu type. Its entries are the MenuItem fields declared further
    ''' down, and each raises its own Click event.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PanelLayersExp As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' An ImageList stores images that other controls pick by index or key, so reordering its
    ''' images changes what any index-based reference shows.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PanelLayersPan As System.Windows.Forms.Panel
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ListView shows its ColumnHeader fields as columns only when View is Details. In other
    ''' views the attribute and value columns are not drawn.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents PanelExpedition As System.Windows.Forms.Panel
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file, and FileName holds
    ''' the chosen path only in that case. Code reading FileName after a cancel gets whatever value
    ''' it held before.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents PanelLayersPCad As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxLayersBoardsta As System.Windows.Forms.ComboBox
    Friend WithEvents PanelLayersBoardSta As System.Windows.Forms.Panel
    Friend WithEvents PanelLayerNumbers As System.Windows.Forms.Panel
    Friend WithEvents LabelNone As System.Windows.Forms.Label
    Friend WithEvents PanelNone As System.Windows.Forms.Panel
    Friend WithEvents LabelPADS As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings in the same container. Keeping each
    ''' set of version buttons on its own panel stops picking a version from clearing the selected
    ''' CAD target.
    ''' </summary>
    Friend WithEvents RadioButtonPCAD02 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPCAD04 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelPCAD As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBoxPad As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLine As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxText As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxAssyTextH As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Together with ColumnHeaderValue, this column header defines the two columns of ListView1.
    ''' </summary>
    Friend WithEvents ColumnHeaderAttribute As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxPanPadstacks As System.Windows.Forms.CheckBox
    Friend WithEvents PanelPantheon As System.Windows.Forms.Panel
    Friend WithEvents TextBoxAssyTextW As System.Windows.Forms.TextBox
    Friend WithEvents LabelTextDim As System.Windows.Forms.Label
    Friend WithEvents TabPageAttrib As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxSMaskPad As System.Windows.Forms.TextBox
    Friend WithEvents LabelSMaskPad As System.Windows.Forms.Label
    Friend WithEvents LabelPadPM As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxSilkLine As System.Windows.Forms.TextBox
    Friend WithEvents LabelSilkLine As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelCYLine As System.Windows.Forms.Label
    Friend WithEvents LabelAssyLine As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolBarButton has no Click event of its own. A press raises ToolBar1.ButtonClick, and the
    ''' handler tells buttons apart through e.Button.
    ''' </summary>
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label3DLine As System.Windows.Forms.Label
    Friend WithEvents TextBoxAssyLine As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3DLine As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCYLine As System.Windows.Forms.TextBox
    Friend WithEvents LabelWidth1 As System.Windows.Forms.Label
    Friend WithEvents LabelAssyText As System.Windows.Forms.Label
    Friend WithEvents LabelWidth2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSilkTextW As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSilkTextH As System.Windows.Forms.TextBox
    Friend WithEvents LabelHeight As System.Windows.Forms.Label
    Friend WithEvents LabelSilkText As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDrawSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' SaveFileDialog returns DialogResult.OK only on confirmation. With OverwritePrompt set it
    ''' asks before replacing an existing file.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label12 As Label
    Friend WithEvents TabPageDraft As TabPage
    ''' <summary>
    ''' FolderBrowserDialog reports its choice in SelectedPath, which is meaningful only when
    ''' ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents PanelLibName As Panel
    Friend WithEvents RadioButtonAllegro As RadioButton
    Friend WithEvents Label7 As Label

    ''' <summary>
    ''' OpenWizPref is raised with RaiseEvent inside this class. Each subscriber attached through
    ''' AddHandler or a WithEvents field runs in the order it was attached. With no subscribers,
    ''' RaiseEvent does nothing.
    ''' </summary>
    Public Event OpenWizPref As OpenWizPrefEventHandler

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents RadioButtonNone As System.Windows.Forms.RadioButton
    Friend WithEvents PanelCAD As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCAD As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents PanelButtons As System.Windows.Forms.Panel
    Friend WithEvents LabelLibName As System.Windows.Forms.Label
    Friend WithEvents LabelLibDirectory As System.Windows.Forms.Label
    Friend WithEvents ButtonLibDirBrowse As System.Windows.Forms.Button
    Friend WithEvents RadioButtonProtel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPantheon As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV5 As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeaderValue As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The MenuItem entries belong to ContextMenu1 and raise Click individually, so each one needs
    ''' its own handler or a shared handler that inspects sender.
    ''' </summary>
    Friend WithEvents MenuItemAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEditAttrib As System.Windows.Forms.MenuItem
    Friend WithEvents RadioButtonPadsV35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsAutoGen As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsManual As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxPadsCreateDecal As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPadsCreatePart As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The Allegro version buttons are exclusive only within their own container, so at most one of
    ''' them can be checked there at a time.
    ''' </summary>
    Friend WithEvents RadioButtonAllV151 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV152 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonallV150 As System.Windows.Forms.RadioButton
    Friend WithEvents MenuItemEditValue As System.Windows.Forms.MenuItem
    Friend WithEvents RadioButtonAllV142 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV141 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonAllV140 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelSettings As Panel
    Friend WithEvents LabelAllegrVer As Label
    Friend WithEvents PanelAllegro As Panel
    Friend WithEvents LabelPADSASCIIVer As Label
    Friend WithEvents ButtonCreate As Button
    Friend WithEvents GroupBoxOutputOptions As GroupBox
    Friend WithEvents RadioButtonPADS As RadioButton
    Friend WithEvents RadioButtonPadsAscii As RadioButton
    Friend WithEvents TextBoxAssyLayer As TextBox
    Friend WithEvents TextBox3DLayer As TextBox
    Friend WithEvents TextBoxCYLayer As TextBox
    Friend WithEvents TextBoxPasteLayer As TextBox
    Friend WithEvents TextBoxSMaskLayer As TextBox
    Friend WithEvents LabelPastemask As Label
    Friend WithEvents TextBoxSilkLayer As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LabelCmd As Label
    Friend WithEvents PanelPADS As Panel
    Friend WithEvents ToolBarButtonPref As ToolBarButton
    Friend WithEvents ToolBar1 As ToolBar
    Friend WithEvents LabelSoldermask As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents PanelPadsAscii As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxPMaskPad As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelPartName As Label
    Friend WithEvents LabelDecalName As Label
    Friend WithEvents GroupBoxAssignLayers As GroupBox
    Friend WithEvents RadioButtonCADSTAR As RadioButton
    Friend WithEvents LabelAssembly As Label
    Friend WithEvents LabelOutline As Label
    Friend WithEvents LabelCourtyard As Label
    Friend WithEvents LabelSilkscreen As Label
    Friend WithEvents RadioButtonOrCAD As RadioButton
    ''' <summary>
    ''' CheckBox.Checked is False until it is set in code or by the user. Handlers reacting to
    ''' CheckedChanged also fire when code changes the value.
    ''' </summary>
    Friend WithEvents CheckBoxWizCloseAfterSave As CheckBox
    Friend WithEvents TextBoxLibName As TextBox
    Friend WithEvents TextBoxLibDir As TextBox
    Friend WithEvents TextBoxDecalName As TextBox
    Friend WithEvents RadioButtonPCAD As RadioButton
    Friend WithEvents TextBoxPartName As TextBox
    Friend WithEvents LabelCADFile As Label
    Friend WithEvents TextBoxCADFile As TextBox
    Friend WithEvents ButtonCADFileBrowse As Button
    Friend WithEvents RadioButtonPulsonix As RadioButton
    Friend WithEvents RadioButtonBoardStation As RadioButton
    Friend WithEvents CheckBoxWizEmail As CheckBox
    Friend WithEvents RadioButtonExpedition As RadioButton

    Friend WithEvents ToolBarButton3 As ToolBarButton
    Friend WithEvents GroupBoxWizard As GroupBox
    Friend WithEvents GroupBoxFileAttrib As GroupBox

    ''' <summary>
    ''' A component added to this container is disposed when the container is disposed, so
    ''' non-control components such as ImageList1 are released together with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shared strings start as Nothing. VB treats Nothing as equal to "" in = comparisons and in
    ''' &amp; concatenation, but calling a member such as Length on it throws
    ''' NullReferenceException.
    ''' </summary>
    Public Shared emailCc As String
    Public Shared emailBcc As String
    Public Shared emailBody As String
    Public Shared emailAttach As String
    ''' <summary>
    ''' Shared Boolean fields start False and keep their last value between form instances. A flag
    ''' set during one use of the form is still set the next time unless code resets it.
    ''' </summary>
    Public Shared emailCancel As Boolean
    Public Shared EditOK As Boolean

    ''' <summary>
    ''' Attrib and AttribValue are shared, so every instance of the form sees and overwrites the
    ''' same pair.
    ''' </summary>
    Public Shared Attrib As String
    Public Shared AttribValue As String
    ''' <summary>
    ''' SelectedAttrib is per instance and starts at 0, which is also the index of the first list
    ''' item.
    ''' </summary>
    Private SelectedAttrib As Integer

    ''' <summary>
    ''' The library, part and decal strings are shared and start as Nothing. Any code building a
    ''' path from them with &amp; gets empty segments until they are assigned, for example "" &amp;
    ''' "\" &amp; "" gives "\".
    ''' </summary>
    Public Shared LibraryName As String
    Public Shared LibDirectory As String
    Public Shared PartName As String
    Public Shared PartPFile As String
    Public Shared PartFilename As String
    Public Shared strNewColumnLabels As String
    Public Shared strNewColumnContents As String
    Public Shared strCADDataPart As String
    ''' <summary>
    ''' WritePart and AutoImport default to False and persist across form instances because they are
    ''' shared.
    ''' </summary>
    Public Shared WritePart As Boolean
    Public Shared AutoImport As Boolean

    Public Shared DecalName As String
    Public Shared DecalDFile As String
    Public Shared DecalFilename As String
    ''' <summary>
    ''' WriteDecal is shared and starts False.
    ''' </summary>
    Public Shared WriteDecal As Boolean

    Public Shared CADFilename As String
    Public Shared TargetSystem As String

    ''' <summary>
    ''' NumberOfParts is an Integer starting at 0. Adding to it past Integer.MaxValue raises
    ''' OverflowException unless integer overflow checks are turned off for the project.
    ''' </summary>
    Public Shared NumberOfParts As Integer

    ''' <summary>
    ''' KeepAttributes is per instance and starts False for each new form.
    ''' </summary>
    Private KeepAttributes As Boolean

    ''' <summary>
    ''' MouseX and MouseY are per-instance Integers starting at 0 until assigned.
    ''' </summary>
    Private MouseX As Integer
    Private MouseY As Integer

    ''' <summary>
    ''' These four flags are independent Booleans. Nothing in their declaration stops more than one
    ''' from being True at once, so any code that relies on a single mode must clear the others
    ''' itself.
    ''' </summary>
    Private EditAttrib As Boolean
    Private AddAttrib As Boolean
    Private RestoreAttrib As Boolean
    Private DeleteAttrib As Boolean

    ''' <summary>
    ''' EditValue, strAttrib and strValue are per instance. The strings start as Nothing.
    ''' </summary>
    Private EditValue As Boolean
    Private strAttrib As String
    Private strValue As String

    ''' <summary>
    ''' txtMessage is a per-instance String starting as Nothing.
    ''' </summary>
    Private txtMessage As String

    ''' <summary>
    ''' UseDfltSettings is shared and False until set.
    ''' </summary>
    Public Shared UseDfltSettings As Boolean

    ''' <summary>
    ''' The user line widths are per-instance Doubles starting at 0.0. Decimal inputs such as 0.1
    ''' are not exact in binary, so comparing them with = against computed values can fail.
    ''' </summary>
    Private usrSilkLine As Double
    Private usrAssyLine As Double
    Private usrCYLine As Double
    Private usr3DLine As Double

    ''' <summary>
    ''' The silkscreen and assembly text sizes are per-instance Doubles, 0.0 until assigned.
    ''' </summary>
    Private usrSilkTextW As Double
    Private usrSilkTextH As Double
    Private usrAssyTextW As Double
    Private usrAssyTextH As Double

    ''' <summary>
    ''' The mask pad values are per-instance Doubles, 0.0 until assigned.
    ''' </summary>
    Private usrSMPad As Double
    Private usrPMPad As Double

    ''' <summary>
    ''' AssyTextW and AssyTextH are shared, so a value set by one form instance is the one every
    ''' other instance reads.
    ''' </summary>
    Public Shared AssyTextW As Double
    Public Shared AssyTextH As Double

    ''' <summary>
    ''' The dflt values are shared Doubles starting at 0.0.
    ''' </summary>
    Public Shared dfltAssyTextW As Double
    Public Shared dfltAssyTextH As Double

    ''' <summary>
    ''' txtBoardStaAssyLayer is a shared String, Nothing until assigned.
    ''' </summary>
    Public Shared txtBoardStaAssyLayer As String
    ''' <summary>
    ''' FatalError is shared, so once set True it stays True for later form instances until code
    ''' clears it.
    ''' </summary>
    Public Shared FatalError As Boolean

    ''' <summary>
    ''' InputOK is per instance and starts False.
    ''' </summary>
    Private InputOK As Boolean
    ''' <summary>
    ''' Object-typed fields accept any value. Under Option Strict Off a call such as
    ''' MyTxtFile.WriteLine(x) is resolved at run time, and a member the object lacks raises
    ''' MissingMemberException only when the call runs.
    ''' </summary>
    Private MyTxtFile As Object
    Private txtfile As Object
    ''' <summary>
    ''' These shared strings start as Nothing and hold one value for the whole application domain.
    ''' </summary>
    Public Shared txtPartType As String
    Public Shared txtOption As String
    Public Shared sSecretKey As String
    Public Shared txtCFG As String
    Public Shared RandomNumber As String
    Public Shared TmeOfDay As String
    ''' <summary>
    ''' CfgFilename, Arguments and exeFile are Object-typed, so they can hold a string, an array or
    ''' any other value. Their use is late-bound under Option Strict Off.
    ''' </summary>
    Public Shared CfgFilename As Object
    Public Shared Arguments As Object
    Public Shared exeFile As Object
    ''' <summary>
    ''' UseRSI is shared and False until set.
    ''' </summary>
    Public Shared UseRSI As Boolean
    ''' <summary>
    ''' ZENVEREXVersion is a shared String, Nothing until assigned.
    ''' </summary>
    Public Shared ZENVEREXVersion As String

    ''' <summary>
    ''' Declare binds to RtlZeroMemory in kernel32.dll on first call, and the call writes size zero
    ''' bytes starting at addr. addr must point to at least size writable bytes of unmanaged or
    ''' pinned memory; for example, a block from Marshal.AllocHGlobal(16) cleared with size 16. A
    ''' size of 0 writes nothing.
    ''' </summary>
    Public Declare Sub ZeroMemory Lib "kernel32.dll" Alias "RtlZeroMemory" (ByVal addr As IntPtr, ByVal size As Integer)
End Class
