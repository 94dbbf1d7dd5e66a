' A Windows Forms form that holds a toolbar, list view, tree view, combo boxes, panels and
' splitters as WithEvents fields, so handlers can bind to their events with Handles clauses. It
' exposes five events that subscribers can handle. It also keeps a block of private fields for
' file, text-stream, list-selection and numeric state. The constructor builds the controls, and
' Dispose releases the component container. Option Strict Off permits late binding and implicit
' narrowing conversions throughout.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.EventArgs
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Object
Imports System.String
Imports System.Math
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Data.OleDb.OleDbConnection
Imports System.Security.Cryptography.RSACryptoServiceProvider

Partial Public Class Search
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Callers subscribe to these events with AddHandler or a WithEvents reference, and the form
    ''' raises them with RaiseEvent. Each delegate type fixes the arguments its handlers receive.
    ''' </summary>
    Public Event WizardSearch As WizardSearchEventHandler


    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonListXRef As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents LabelNoParts As System.Windows.Forms.Label
    Friend WithEvents ButtonGo As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PanelAll As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonlistSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Public Event ViewSearch As ViewSearchEventHandler

    Friend WithEvents ToolBarButtonListLink As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonListPref As System.Windows.Forms.ToolBarButton
    Public Event WebSearch As WebSearchEventHandler

    Friend WithEvents PanelSplitTop As System.Windows.Forms.Panel
    Friend WithEvents LabelListNoParts As System.Windows.Forms.Label
    Public Event OpenSearchPref As OpenSearchPrefEventHandler
    Friend WithEvents ButtonAddList As System.Windows.Forms.Button
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxSearchList As System.Windows.Forms.ComboBox
    Friend WithEvents PanelSplitLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelSplitRight As System.Windows.Forms.Panel
    Friend WithEvents LabelSearchResults As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Public Event OpenXrefPref As OpenXrefPrefEventHandler


    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ToolBarButtonView As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelList As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonLink As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSeparate2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonCloseXef As System.Windows.Forms.Button
    Friend WithEvents PanelBottomA As System.Windows.Forms.Panel

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so any
    ''' setup that touches a control must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only for an explicit Dispose call, not finalization, so
        ' managed components are released only on that path. The container is Nothing when no
        ' component was ever added to it, hence the check.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the flag is, so the form's own window and child controls are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Private Enableload As Boolean
    Private EnableWizard As Boolean
    Private PFileName As String
    ''' <summary>
    ''' An unassigned DateTime holds DateTime.MinValue, so a comparison against it succeeds until
    ''' the field is set.
    ''' </summary>
    Private PFileLastWriteTime As DateTime
    Private Value As String
    Private ZENVEREXComponent As String
    Private ZENVEREXProcess As String
    Private ZENVEREXLand As String
    Private LandName As String
    Private dataLink As String
    ''' <summary>
    ''' Array fields start as Nothing and must be sized with ReDim before any element is read or
    ''' written. The count field beside each array is a separate variable and only changes when code
    ''' assigns it.
    ''' </summary>
    Private PartTypes() As String
    Private NumberofPartTypes As Integer
    Private Decals() As String
    Private NumberofDecals As Integer
    Private strAttrib As String
    Private AttributeToMatch As String
    Private ValueToMatch As String
    Private AttributePointer As Integer
    Private SearchAttribute As Boolean
    ''' <summary>
    ''' Because the stream and reader are fields, they outlive any single method call and stay open
    ''' until something closes them. The Dispose override above disposes only the component
    ''' container.
    ''' </summary>
    Private TextFS As FileStream
    Private TextStreamRead As StreamReader
    Private NewLine As String
    Private NumberOfLines As Integer
    Private LineCounter As Integer
    Private NumberOfParts As Long
    Private LItem As ListViewItem
    ''' <summary>
    ''' This holds a reference to the list view's live selection collection, not a snapshot, so its
    ''' contents follow later selection changes.
    ''' </summary>
    Private LItems As ListView.SelectedListViewItemCollection
    Private DatPath As String
    Private DatFile As String
    Private XRefFileName As String
    Private ListAttrib As String
    Private ListValue As String
    Private ListLink As String
    Private XrefAttributeToMatch As String
    Private XrefValueToMatch As String
    Private NumberInList As Long
    Private SWVersion As String
    Private BuildDate As String
    Private txtDifference As String
    ''' <summary>
    ''' The Double fields from here on default to 0.0 until assigned.
    ''' </summary>
    Private Pitch As Double
    Private refFabTol As Double
    Private refAssyTol As Double
    Private refZGRnd As Double
    Private refMinG As Double
    Private refMinGX As Double
    Private refMinGY As Double
    Private refOutsideGoal As Double
    Private refInsideGoal As Double
    Private refSideGoal As Double
    Private refCYExcess As Double
    Private refXRnd As Double
    Private Process As Integer
    Private ExtractError As Boolean
    ''' <summary>
    ''' Like the other array fields, this starts as Nothing until it is sized.
    ''' </summary>
    Private ZENVEREXComponents() As String

End Class
