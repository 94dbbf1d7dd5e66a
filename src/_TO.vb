Option Strict Off
Option Explicit On 
Imports System.Drawing.Printing
Partial Public Class _TO
	Inherits System.Windows.Forms.Form
    ' Windows Form Designer requires the following declaration
    Dim components As System.ComponentModel.IContainer

    ' Dimension envionmental variables
    Dim TitleType As String
    Dim TitleView As String
    Dim TitleCalc As String
    Dim TitleAudit As String


    Dim _
        MatchTol _
        As Single ' Combined tolerance threshold below which library and data file measurement are virtually the same 
    Dim _
        InputFromLocalSearch _
        As Boolean ' Indicates TO data form initiates TO calculations (form button click, change, ...), found by a Local search in the _Main.vb
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. The VB = operator treats Nothing and
    ''' "" as equal, but calling a member such as Length or Trim on Nothing throws.
    ''' </summary>
    Dim ListviewSelectedPart As String
    Dim txtMsg As String
    Dim txtPreview As String
    Dim txtWarning As String
    Dim LandName As String
    Dim usrNameSuffix As String

    Dim strTO As String ' TO expression
    ''' <summary>
    ''' This array has no bounds, so it is Nothing until it is ReDim'ed or assigned. Indexing it
    ''' before then throws a NullReferenceException, and so does reading its Length or UBound.
    ''' </summary>
    Dim TOProc() As Double ' Array of TO processor
    Dim TOProcessStart As Integer ' Starting array number for each line

    ' Assign custom colors
    Dim scrBackcolor As Color ' Idle background backcolor
    Dim scrComponentLine As Color ' Component pin color
    Dim scrComponentTerminal As Color ' Component termnal color
    Dim scrSilk As Color ' Silk color
    Dim scrDot As Color ' Pin 1 dot color
    Dim scrGoal As Color ' Goal color
    Dim scrAssembly As Color ' Assembly color
    Dim scrCourtyard As Color ' Courtyard color
    Dim scrLand As Color ' Land color
    Dim scrText As Color ' Text color
    Dim scrGrid As Color ' Grid color

    ''' <summary>
    ''' These colors also start as Color.Empty and are invisible until assigned.
    ''' </summary>
    Dim grBackcolor As Color
    Dim grComponentLine As Color
    Dim grComponentTerminal As Color
    Dim grSilk As Color
    Dim grDot As Color
    Dim grGoal As Color
    Dim grAssembly As Color
    Dim grCourtyard As Color
    Dim grLand As Color
    Dim grText As Color
    Dim grGrid As Color
    ' Drawing control
    Dim ComponentIsTop As Boolean
    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim CourtyardIsTop As Boolean
    Dim LandIsTop As Boolean
     'High level variables
    Dim BodyA As Integer ' Package lengthj
    Dim HalfBodyA As Integer ' Half the length of Dim
    Dim BodyB As Integer ' Package width
    Dim BodyZ As Integer ' Body diagonal dimension
    Dim HalfBodyZ As Integer
    Dim BodyZ3 As Integer ' Corrected Z1 based on given X1 and Y1
    Dim HalfL As Integer ' Distance between pins
    Dim LeadL As Integer ' Lead length
    'Drawing variables - calculate in CalcTO sub
    Dim OriginBodyW As Integer ' Body width 
    Dim OriginBodyH As Integer ' Body height
    Dim OriginLead1H As Integer ' Lead 1 height
    Dim OriginLeadnH As Integer ' Lead inner n height
    Dim OriginLead1W As Integer ' Lead 1 width
    Dim OriginLeadnW As Integer ' Lead inner n width
    Dim PinCount2 As Integer
    Dim drawPitch As Single
    Dim PinCount As Integer ' Number of lead pairs(any number)
    Dim TermT As Integer ' Termination thickness
    Dim TermW As Integer ' Terminal width - user specified
    Dim TabW As Integer ' Terminal length
    Dim TabH As Integer ' Terminal height
    Dim TabT3 As Integer
    Dim TermZ As Integer ' Terminal diagonal distance
    Dim LeadSpan As Integer ' Distance between inside lead tops
    Dim PadY1 As Integer ' Land Pad1 length
    Dim PadX1 As Integer ' Land Pad1 width
    Dim PadC1 As Integer ' Land Pad1 to Pad1 center(SMDRow corners)
    Dim PadY2 As Integer ' Land Pad2 length
    Dim PadX2 As Integer ' Land Pad2 width
    Dim PadC2 As Integer ' Land Pad2 to Pad2 center
    Dim CYV2 As Integer ' Courtyard V2
    Dim CYV1 As Integer ' Courtyard V1
    Dim SilkR2 As Integer ' Silk R2 - SmInfinity
    Dim SilkR1 As Integer ' Silk R1
    Dim HalfPadX1 As Integer ' For drawing
    Dim HalfPadY1 As Integer
    Dim HalfPadX2 As Integer
    Dim HalfPadY2 As Integer
    Dim HalfSilkR2 As Integer
    Dim HalfSilkR1 As Integer
    Dim HalfTermW As Integer
    Dim HalfTermT As Integer
    Dim TermZ2 As Integer
    ''' <summary>
    ''' DrawScale is a Single. Any Integer result derived from it is rounded under the same
    ''' nearest-even rule used for the body dimensions.
    ''' </summary>
    Dim DrawScale As Single
    Dim DrawScaleInit As Single 'Initial display draw scale
    Dim WindowW As Integer
    Dim WindowH As Integer
    Dim OriginW As Integer ' Package body width/2 
    Dim OriginH As Integer ' Package body length/2
    Dim OriginCYVW As Integer ' Courtyard width/2
    Dim OriginCYVH As Integer ' Courtyard length/2
    Dim OriginPad1W As Integer ' Pad1 width/2
    Dim OriginPad1H As Integer ' Pad1 length/2
    Dim OriginPadnW As Integer ' Pad all other pads width/2
    Dim OriginPadnH As Integer ' Pad all other pads length/2
    Dim OriginTabW As Integer ' Termination width/2
    Dim OriginTabH As Integer ' Termination length/2
    Dim PinNumberH As Integer ' Lead 1 to lead centers height
    Dim OriginTermT As Integer
    Dim OffsetWHome As Integer
    Dim OffsetHHome As Integer
    Dim OffsetW As Integer
    Dim OffsetH As Integer
    Dim MaxW As Integer ' To derive zoom ratio
    Dim MaxH As Integer ' To derive zoon ratio
    ''' <summary>
    ''' Boolean fields start as False. Until some code sets them, entry is treated as not verified,
    ''' calculation as not yet run, and every drawing and preview switch as off.
    ''' </summary>
    Dim EntryOK As Boolean ' User data entry verifications OK
    Dim EnableFirstDraw As Boolean
    Dim CalculateEnabled As Boolean ' Calculate run at least once
    Dim PlotEnabled As Boolean
    Dim DrawDimens As Boolean ' Draw dimension
    Dim DrawPinNumbers As Boolean ' Draw pin numbers
    Dim DrawSilk As Boolean
    Dim DrawR1 As Boolean ' Draw fillet/chamfer
    Dim DrawR2 As Boolean ' Draw Goal
    Dim TrimHeel As Boolean ' Flag for Tab2(Heel) is input exceeds Prime finished form tolerance 
    Dim TrimSide As Boolean
    Dim EnablePreview As Boolean
    Dim EnableResize As Boolean
    '----Draw variable
    Dim Gr As Graphics
    Dim Pn As Pen
    Dim Br As SolidBrush
    ''' <summary>
    ''' Point is a structure, so these fields start at (0, 0) and can never be Nothing.
    ''' </summary>
    Dim P1 As Point
    Dim P2 As Point
    Dim P3 As Point
    Dim StartW As Single ' Draw scale with no doubling
    Dim StartH As Single ' Draw scale with no doubling
    ' Zoom extent
    Dim EndWFit As Integer ' Screen width or height minus offset and print text
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer ' Text justification
    Dim Offset As Integer
    Dim TextStr As String ' String to echo on viewer
    ''' <summary>
    ''' A Font holds a GDI+ handle until it is disposed, just like the pen and brush above.
    ''' </summary>
    Dim TextFont As Font
    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String
    ' Search variables
    Dim Enableload As Boolean ' To control reset form size oly on load
    Dim PFileName As String ' Data file path
    ''' <summary>
    ''' This Date field starts at Date.MinValue. Any real file write time compares later than it, so
    ''' an unset value never equals a file's timestamp.
    ''' </summary>
    Dim PFileLastWriteTime As Date
    Dim SearchLandName As String ' Keep track of last search
    Dim LandNameColumn As Integer
    Dim NumberofAttributes As Integer
    ''' <summary>
    ''' These three arrays are Nothing until assigned, just like the array above. Code that loops
    ''' over them must first make sure they have been filled.
    ''' </summary>
    Dim Attributes() As String
    Dim Values() As String
    Dim ColumnText() As String
    Dim Value As String
    Dim strComponent As String
    Dim Found As Boolean
    Dim FatalError As Boolean
    ''' <summary>
    ''' LItem and LItems are Nothing until a ListView item or selection is assigned to them. Reading
    ''' their members before then throws.
    ''' </summary>
    Dim LItem As ListViewItem
    Dim LItems As ListView.SelectedListViewItemCollection
    ' search variables
    Dim OldSearchStr As String
    Dim NewSearchStr As String
    Dim LastLibIndex As Integer
    Dim DatPath As String
    Dim DatFile As String
    ' Zoom variables
    Dim Zooming As Boolean
    Dim MouseMoved As Boolean
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim StartZoomX As Integer
    Dim StartZoomY As Integer
    Dim SizeX As Integer
    Dim SizeY As Integer

    ' Print variables
    Dim GrPrint As Bitmap
    Dim PageNumber As Integer

    ' Print Preview variables
    Dim ptrBackcolor As Color
    Dim ptrPrimaryForecolor As Color
    Dim ptrSecondaryForecolor As Color
End Class
