Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Public Class SON
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposing this container disposes every component that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Array fields declared without bounds stay Nothing until assigned or ReDim'd, so reading
    ''' Length or an element before that throws NullReferenceException.
    ''' </summary>
    Private SONLandName() As String
    Private ListviewSelectedPart As String
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private members above.
    ''' </summary>
    Dim txtMsg As String
    Dim txtPreview As String
    Dim txtWarning As String
    Private usrNameSuffix As String
    ''' <summary>
    ''' Within this class the bare name Process resolves to this field, so the System.Diagnostics
    ''' type must be written with its namespace here.
    ''' </summary>
    Private Process As Integer

    'Preference Colors

    Dim grBackcolor As Color
    Dim grComponentLine As Color
    Dim grComponentTermA As Color
    Dim grComponentTermB As Color
    Dim grSilk As Color
    Dim grDot As Color
    Dim grGoal As Color
    Dim grAssembly As Color
    Dim grCourtyard As Color
    Dim grLand As Color
    Dim grText As Color
    Dim grGrid As Color

    'Layout Variables
    Dim ComponentIsTop As Boolean
    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim CourtyardIsTop As Boolean
    Dim LandIsTop As Boolean

    Dim BodyW As Integer '[X] Package Body Width
    Dim BodyH As Integer '[Y] Package Body Height
    ''' <summary>
    ''' Being Integer, half of an odd size can't be held exactly: 7 / 2 = 3.5 is stored as 4 under
    ''' implicit conversion, which rounds halves to even, while 7 \ 2 gives 3.
    ''' </summary>
    Dim HalfBodyH As Integer  'Half Body Height (Small Pin 1)
    Dim LeadSpanW As Integer   '[Z] Lead Span 
    Dim HalfLeadSpanW As Integer ' Half Lead Span 
    Dim BodyZ As Integer  ' [Z] Package Height
    Dim HalfBodyZ As Integer ' Half Body Height
    Dim BodyZ3 As Integer ' 1/3 Body Height
    Dim LeadH As Integer '[Y] Lead Height
    Dim HalfLeadH As Integer ' Half Lead Height
    Dim LeadW As Integer ' [X] Lead Width
    Dim TabLeadH As Integer ' [Y] Tab Lead Height
    Dim TabLeadW As Integer ' [X] Tab Lead Width
    Dim HalfTabLeadW As Integer
    Dim HalfTabLeadH As Integer

    Dim OriginBodyW As Integer   ' X Body Width Origin
    Dim OriginBodyH As Integer   ' Y Body Height Origin
    Dim OriginLead1H As Integer  ' Lead Span Width Origin
    Dim OriginLead1W As Integer  ' Lead Span Height Origin
    Dim OriginLeadnH As Integer  ' Lead Span Width Origin
    Dim OriginLeadnW As Integer  ' Lead Span Height Origin

    ''' <summary>
    ''' Held as Single, unlike the Integer sizes around it, so a fractional value is kept rather
    ''' than rounded.
    ''' </summary>
    Dim drawPitch As Single
    Dim PinCount As Integer
    Dim PinCount2 As Integer
    Dim TermT As Integer
    Dim TermW As Integer
    Dim TermZ As Integer
    Dim PadY As Integer
    Dim PadX As Integer
    Dim TabPadW As Integer
    Dim TabPadH As Integer
    Dim PadC As Integer
    Dim CYVW As Integer 'Courtyard Width
    Dim CYVH As Integer 'Courytard Height
    Dim SilkW As Integer
    Dim SilkH As Integer
    Dim HalfPadX As Integer
    Dim HalfPadY As Integer
    Dim HalfTabPadW As Integer
    Dim HalfTabPadH As Integer
    Dim HalfCW As Integer
    Dim HalfSilkW As Integer
    Dim HalfSilkH As Integer
    Dim HalfTermW As Integer
    Dim HalfTermT As Integer
    Dim TermZ2 As Integer

    ''' <summary>
    ''' Single as well, so a scale below 1 survives; assigning it to an Integer field would round it
    ''' to 0 or 1.
    ''' </summary>
    Dim DrawScale As Single  'Scale of the graphics drawn on screen
    Dim DrawScaleInit As Single
    Dim WindowW As Integer   'Screen real esistate width
    Dim WindowH As Integer   ' screen real estate height
    Dim OriginW As Integer   ' width to start drawing
    Dim OriginH As Integer   ' height to start drawing
    Dim OriginCYVW As Integer 'Courtyard Width orgin
    Dim OriginCYVH As Integer 'Courytard Height origin
    Dim OriginPad1W As Integer ': Pad Width Origin
    Dim OriginPad1H As Integer ' Pad Height Origin
    Dim OriginPadnW As Integer ': Pad Width Origin
    Dim OriginPadnH As Integer ' Pad Height Origin
    Dim OriginTermT As Integer  ' Pad Terminal Height Origin
    Dim OffsetW As Integer ' shift drawing to the right
    Dim OffsetH As Integer ' shift drawing downward
    Dim MaxW As Integer
    Dim MaxH As Integer
    ''' <summary>
    ''' Boolean fields start False when the form is built, so anything gated on these flags stays
    ''' off until code sets them.
    ''' </summary>
    Dim EntryOK As Boolean
    Dim DrawPLC As Boolean
    Dim DrawDimens As Boolean
    Dim DrawPinNumbers As Boolean
    Dim DrawSilk As Boolean
    Dim EnablePreview As Boolean
    'Drawing variables
    Dim Gr As Graphics
    ''' <summary>
    ''' Pen and SolidBrush hold GDI+ resources freed by Dispose; assigning a new object to these
    ''' fields does not free the one it replaces.
    ''' </summary>
    Dim Pn As Pen
    Dim Br As SolidBrush
    Dim StartW As Single
    Dim StartH As Single
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer
    Dim Offset As Integer
    Dim TextStr As String
    ''' <summary>
    ''' Font also holds a GDI+ resource that is released by Dispose, not by replacing the reference.
    ''' </summary>
    Dim TextFont As Font
    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String
    'Local Search Library Parse Results
    Dim Enableload As Boolean
    Dim PFileName As String
    ''' <summary>
    ''' Starts as DateTime.MinValue, which is earlier than any real file write time.
    ''' </summary>
    Dim PFileLastWriteTime As DateTime
    Dim SearchLandName As String
    Dim LandNameColumn As Integer
    Dim NumberofAttributes As Integer
    ''' <summary>
    ''' Like the other unsized arrays here, this stays Nothing until a split or assignment fills it.
    ''' </summary>
    Dim Attributes() As String
    ''' <summary>
    ''' Within this class the bare name Attribute means this field rather than System.Attribute.
    ''' </summary>
    Dim Attribute As String
    Dim Values() As String
    Dim strComponent As String
    Dim ColumnText() As String
    Dim Value As String
    Dim Found As Boolean
    Dim FatalError As Boolean
    Dim LItem As ListViewItem
    Dim LItems As ListView.SelectedListViewItemCollection
    Dim OldSearchStr As String
    Dim NewSearchStr As String
    Dim LastLibIndex As Integer ' for line numbers
    Dim DatPath As String
    Dim DatFile As String

    'Zooming variables
    Dim MouseMoved As Boolean
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim StartZoomX As Integer
    Dim StartZoomY As Integer
    Dim SizeX As Integer
    Dim SizeY As Integer

    'Printing and Print Preview Settings
    Dim GrPrint As Bitmap
    ''' <summary>
    ''' Integer fields start at 0 when the form is built.
    ''' </summary>
    Dim PageNumber As Integer
End Class
