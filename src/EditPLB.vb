Option Strict Off
Option Explicit On
Imports System.IO

''' <summary>
''' Library editor: lists the parts of a .plb (or .xrf) file, edits one part with EditPart and
''' rewrites the file with the changes for every part.
''' </summary>
Public Class EditPLB
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' ToolBar1_ButtonClick picks the action by each button's position in ToolBar1.Buttons: Edit 0,
    ''' View 1, Link 2, separator 3, Preferences 4. Changing the order in the AddRange call changes
    ''' which action a click runs.
    ''' </summary>
    Friend WithEvents ToolBarButtonEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonView As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonLink As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparate1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents LabelNoParts As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Raised from ToolBar1_ButtonClick. Before ViewSearch or WebSearch is raised, the selected
    ''' part's fields are copied into MainForm1, so the handler finds them there.
    ''' </summary>
    Public Event OpenSearchPref()
    Public Event ViewSearch()
    Public Event WebSearch()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EditPLB))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonView = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonLink = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparate1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.ButtonlibList = New System.Windows.Forms.Button
        Me.LabelNoParts = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonEdit, Me.ToolBarButtonView, Me.ToolBarButtonLink, Me.ToolBarSeparate1, Me.ToolBarButtonPref})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar1.Size = New System.Drawing.Size(792, 26)
        Me.ToolBar1.TabIndex = 1
        '
        'ToolBarButtons
        '
        Me.ToolBarButtonEdit.Text = "Edit Part"
        Me.ToolBarButtonEdit.ToolTipText = "Edit Part"
        Me.ToolBarButtonView.Text = "View Part"
        Me.ToolBarButtonView.ToolTipText = "View Part"
        Me.ToolBarButtonLink.Text = "Web Page"
        Me.ToolBarButtonLink.ToolTipText = "Open Web Page"
        Me.ToolBarSeparate1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButtonPref.Text = "Preferences"
        Me.ToolBarButtonPref.ToolTipText = "Preferences"
        '
        'LabelLibrary
        '
        Me.LabelLibrary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 32)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(88, 21)
        Me.LabelLibrary.TabIndex = 2
        Me.LabelLibrary.Text = "Edit Library:"
        Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLibrary.Location = New System.Drawing.Point(96, 32)
        Me.ComboBoxLibrary.MaxDropDownItems = 15
        Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(472, 21)
        Me.ComboBoxLibrary.TabIndex = 2
        '
        'ButtonlibList
        '
        Me.ButtonlibList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonlibList.Location = New System.Drawing.Point(568, 32)
        Me.ButtonlibList.Name = "ButtonlibList"
        Me.ButtonlibList.Size = New System.Drawing.Size(64, 21)
        Me.ButtonlibList.TabIndex = 3
        Me.ButtonlibList.TabStop = False
        Me.ButtonlibList.Text = "Add File"
        '
        'LabelNoParts
        '
        Me.LabelNoParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNoParts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNoParts.Location = New System.Drawing.Point(640, 32)
        Me.LabelNoParts.Name = "LabelNoParts"
        Me.LabelNoParts.Size = New System.Drawing.Size(144, 21)
        Me.LabelNoParts.TabIndex = 10
        Me.LabelNoParts.Text = "Parts in library:"
        Me.LabelNoParts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(8, 64)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(776, 500)
        Me.ListView1.TabIndex = 8
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'EditPLB
        '
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.LabelNoParts)
        Me.Controls.Add(Me.ButtonlibList)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "EditPLB"
        Me.ShowInTaskbar = False
        Me.Text = "Edit Library"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Shared with EditPart (and the wizard's LandNames check), which read them through the class name.
    ' OriginalColumnCount is the last index of the edited part's columns.
    Public Shared OriginalColumnCount As Integer
    ''' <summary>
    ''' OriginalColumnLabels, OriginalColumnItems and RemovedColumns are sized to
    ''' OriginalColumnCount + 1 in EditSelectedPart. Each index is a column position in ListView1.
    ''' </summary>
    Public Shared OriginalColumnLabels() As String
    Public Shared OriginalColumnItems() As String
    Public Shared RemovedColumns() As Boolean
    Public Shared RestoredColumns() As Boolean
    ' The value EditPart shows for a removed attribute; rows are recognised by this exact text.
    Public Shared strRemoved As String = "<< attribute removed >>"
    ''' <summary>
    ''' Holds the ListView1 column index of LAND PATTERN, or -1 after LoadPLB finds no such column.
    ''' </summary>
    Public Shared LandColumn1 As Integer
    Public Shared RemovedColumnCount As Integer
    Public Shared RemovedColumnLabels() As String
    ' NewColumnCount is the number of attributes added.
    Public Shared NewColumnCount As Integer
    Public Shared NewColumnLabels() As String
    Public Shared NewColumnItems() As String
    Public Shared EnableSave As Boolean
    ''' <summary>
    ''' Set from ComboBoxLibrary or the file dialog before LoadPLB reads it. EditSelectedPart writes
    ''' back to the same path.
    ''' </summary>
    Public Shared PlbFileName As String
    ' NumberOfParts1 is the last index of LandNames.
    Public Shared NumberOfParts1 As Integer
    ''' <summary>
    ''' Starts as one empty entry. LoadPLB also resets it to one empty entry when the file gives no
    ''' parts.
    ''' </summary>
    Public Shared LandNames() As String = {""}

    ''' <summary>
    ''' Kept False while the code sets ComboBoxLibrary.SelectedIndex itself. This stops
    ''' ComboBoxLibrary_SelectedIndexChanged from loading a file during those changes.
    ''' </summary>
    Private Enableload As Boolean
    ''' <summary>
    ''' The file's first line, stored exactly as read. EditSelectedPart writes it back unchanged as
    ''' the first line of the new file.
    ''' </summary>
    Private FileHeader As String
    ''' <summary>
    ''' The part being edited. During the rewrite it is compared by reference to pick which row
    ''' takes EditPart's values.
    ''' </summary>
    Private LItem As ListViewItem

    Private Sub EditPLB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ToolBarButtonEdit.Enabled = False
        Me.ToolBarButtonView.Enabled = False
        Me.ToolBarButtonLink.Enabled = False
        UpdateLibList()
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                'Edit
                EditSelectedPart()
            Case 1
                'View: the same fields as Search hands over
                MainForm1.ZENVEREXComponent = CellText(".COMPONENT")
                MainForm1.ZENVEREXProcess = CellText(".PROCESS")
                MainForm1.ZENVEREXLand = CellText(".LAND")
                MainForm1.LandName = CellText("LAND PATTERN")
                MainForm1.dataLink = CellText("ON-LINE-LINK")
                RaiseEvent ViewSearch()
            Case 2
                'Link
                MainForm1.dataLink = CellText("ON-LINE-LINK")
                RaiseEvent WebSearch()
            Case 3
                'Separator
            Case 4
                'Preferences
                RaiseEvent OpenSearchPref()
                ' Rebuilds the library list from MainForm1.usrLibFiles and resets it to the
                ' placeholder entry. The file already shown in ListView1 stays loaded.
                UpdateLibList()
        End Select
    End Sub

    Public Sub UpdateLibList()
        Dim delimiter As Char() = New Char() {";"c}
        Dim word As String
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        ' Every "LibFile=" is removed first, then the rest is split on semicolons and empty pieces
        ' are skipped. For example, "LibFile=a.plb;LibFile=b.plb;" adds a.plb and b.plb.
        For Each word In MainForm1.usrLibFiles.Replace("LibFile=", "").Split(delimiter)
            If word <> "" Then ComboBoxLibrary.Items.Add(word)
        Next
        Enableload = False
        ' Index 0 is the "Select a library" placeholder, and Enableload is False here, so no file
        ' is loaded.
        ComboBoxLibrary.SelectedIndex = 0
        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Index 0 (the placeholder) and -1 (no selection) are ignored.
        If Enableload = False Or ComboBoxLibrary.SelectedIndex < 1 Then Exit Sub
        PlbFileName = ComboBoxLibrary.SelectedItem.ToString
        LoadPLB()
    End Sub

    Private Sub ButtonlibList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        Dim I As Integer
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|Cross reference List Files|*.xrf|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Enableload = False
            For I = 1 To ComboBoxLibrary.Items.Count - 1
                If ComboBoxLibrary.Items(I).ToString = OpenFileDialog1.FileName Then Exit For
            Next
            If I > ComboBoxLibrary.Items.Count - 1 Then ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ComboBoxLibrary.SelectedIndex = I
            Enableload = True
            ' LoadPLB is called directly because Enableload was False while SelectedIndex changed,
            ' so the change event loaded nothing.
            PlbFileName = OpenFileDialog1.FileName
            LoadPLB()
        End If
    End Sub

    ' Reads PlbFileName into ListView1: line 1 is kept as the file's header, line 2 gives the columns,
    ' every further line is one part. LandNames gets each part's Land Pattern.
    Public Sub LoadPLB()
        Dim LineRead As String
        Dim ColName As String
        Dim fields() As String
        Dim col As Integer
        Dim LandCol As Integer = -1

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        LabelNoParts.Text = "Parts in library:"
        Me.ToolBarButtonEdit.Enabled = False
        Me.ToolBarButtonView.Enabled = False
        Me.ToolBarButtonLink.Enabled = False
        ' Left at -1 if reading fails before the count is taken below.
        NumberOfParts1 = -1
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim fs As New FileStream(PlbFileName, FileMode.Open, FileAccess.Read)
            Dim r As New StreamReader(fs)
            FileHeader = r.ReadLine
            LineRead = r.ReadLine
            ' Only these four header forms are accepted, and a column line must follow. An empty
            ' file leaves FileHeader as Nothing, so StartsWith throws and the Catch shows the read
            ' error.
            If (FileHeader.StartsWith("PrivaRio V3 text Libfile") Or FileHeader.StartsWith("PrivaRio V4 text Libfile") _
                Or FileHeader.StartsWith("PrivaRio V3 text Xreffile") Or FileHeader.StartsWith("PrivaRio V4 text Xreffile")) _
                And Not LineRead Is Nothing Then
                For Each ColName In LineRead.Split(ControlChars.Tab)
                    ListView1.Columns.Add(ColName.Trim, 140, HorizontalAlignment.Left)
                    ' The name is trimmed and compared in upper case. If the name appears more
                    ' than once, the last matching column wins.
                    If ColName.Trim.ToUpper = "LAND PATTERN" Then LandCol = ListView1.Columns.Count - 1
                Next
                LineRead = r.ReadLine
                Do While Not LineRead Is Nothing
                    ' Blank lines are skipped, so they are not counted as parts.
                    If LineRead <> "" Then
                        fields = LineRead.Split(ControlChars.Tab)
                        LItem = New ListViewItem
                        ' Every row gets exactly one cell per column. Short lines are padded with
                        ' "" and extra fields are dropped. For example, with 3 columns, "A<tab>B"
                        ' gives A, B, "".
                        For col = 0 To ListView1.Columns.Count - 1
                            If col = 0 Then
                                LItem.Text = ""
                                If col < fields.Length Then LItem.Text = fields(col)
                            ElseIf col < fields.Length Then
                                LItem.SubItems.Add(fields(col))
                            Else
                                LItem.SubItems.Add("")
                            End If
                        Next
                        ListView1.Items.Add(LItem)
                    End If
                    LineRead = r.ReadLine
                Loop
            Else
                Call ModuleMessages.Messages.MessageUnrFileFormat()
            End If
            r.Close()
            fs.Close()
        Catch ex As Exception
            Call ModuleMessages.Messages.MessageErrFileRead()
        End Try
        ' Every part needs a Land Pattern (EditPart keeps it); a file without that column is not edited.
        If LandCol = -1 And ListView1.Columns.Count > 0 Then
            Call ModuleMessages.Messages.MessageUnrFileFormat()
            ListView1.Items.Clear()
            ListView1.Columns.Clear()
        End If
        LandColumn1 = LandCol
        NumberOfParts1 = ListView1.Items.Count - 1
        If NumberOfParts1 < 0 Then
            ReDim LandNames(0)
            LandNames(0) = ""
        Else
            ' LandNames follows the ListView1 item order, so LandNames(n) belongs to Items(n).
            ' LandCol is not -1 here, because a missing column clears all items first.
            ReDim LandNames(NumberOfParts1)
            For col = 0 To NumberOfParts1
                LandNames(col) = ListView1.Items(col).SubItems(LandCol).Text
            Next
        End If
        LabelNoParts.Text = "Parts in library: " & ListView1.Items.Count
        Me.Cursor = Cursors.Default
    End Sub

    ' The text of the selected part in the column whose name (upper case) is given; "" if none.
    Private Function CellText(ByVal ColumnName As String) As String
        Dim i As Integer
        CellText = ""
        If ListView1.SelectedItems.Count <> 1 Then Exit Function
        For i = 0 To ListView1.Columns.Count - 1
            If ListView1.Columns(i).Text.ToUpper = ColumnName Then
                CellText = ListView1.SelectedItems(0).SubItems(i).Text
                Exit Function
            End If
        Next
    End Function

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Me.ToolBarButtonEdit.Enabled = (ListView1.SelectedItems.Count = 1)
        ' View needs a .COMPONENT value, and Link needs an ON-LINE-LINK value. If no part is
        ' selected both are "", so both buttons are disabled.
        Me.ToolBarButtonView.Enabled = (CellText(".COMPONENT") <> "")
        Me.ToolBarButtonLink.Enabled = (CellText("ON-LINE-LINK") <> "")
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        EditSelectedPart()
    End Sub

    ' Opens EditPart on the selected part; when it returns with EnableSave, the renamed, removed and
    ' new attributes are applied to every part and the file is rewritten.
    Public Sub EditSelectedPart()
        Dim i As Integer
        Dim m As Integer
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        LItem = ListView1.SelectedItems(0)

        ' These shared values are EditPart's input: the column labels and the selected part's
        ' cells. EditPart edits them in place and sets EnableSave to ask for a rewrite.
        OriginalColumnCount = ListView1.Columns.Count - 1
        ReDim OriginalColumnLabels(OriginalColumnCount)
        ReDim OriginalColumnItems(OriginalColumnCount)
        ReDim RemovedColumns(OriginalColumnCount)
        ' Indexed by EditPart's rows, which include the attributes added there.
        ReDim RestoredColumns(OriginalColumnCount + 100)
        For i = 0 To OriginalColumnCount
            OriginalColumnLabels(i) = ListView1.Columns(i).Text
            OriginalColumnItems(i) = LItem.SubItems(i).Text
        Next
        ' RemovedColumnCount is a last index, so -1 means none. NewColumnCount is a count, so 0
        ' means none.
        RemovedColumnCount = -1
        ReDim RemovedColumnLabels(0)
        NewColumnCount = 0
        ReDim NewColumnLabels(0)
        ReDim NewColumnItems(0)
        EnableSave = False

        Dim EditDialog As New EditPart
        EditDialog.ShowDialog()
        EditDialog.Dispose()
        ' If the dialog closes without EnableSave, the file and the list are left untouched.
        If EnableSave = False Then Exit Sub

        ' Build the new column line and every part's new line.
        Dim Lines As New ArrayList
        Dim Line As String
        Dim Item As ListViewItem
        Line = ""
        ' A column is dropped from the file when the edited part's value for it is strRemoved. The
        ' edited part alone decides this for every part.
        For i = 0 To OriginalColumnCount
            If OriginalColumnItems(i) <> strRemoved Then Line = Line & OriginalColumnLabels(i) & ControlChars.Tab
        Next
        ' Added attributes go after the original columns, in EditPart's order.
        For m = 0 To NewColumnCount - 1
            If NewColumnItems(m) <> strRemoved Then Line = Line & NewColumnLabels(m) & ControlChars.Tab
        Next
        Lines.Add(Line.TrimEnd(ControlChars.Tab))
        For Each Item In ListView1.Items
            Line = ""
            For i = 0 To OriginalColumnCount
                If OriginalColumnItems(i) <> strRemoved Then
                    ' The edited part takes EditPart's values. Every other part keeps its own
                    ' cells and gets empty cells for the new attributes.
                    If Item Is LItem Then
                        Line = Line & OriginalColumnItems(i) & ControlChars.Tab
                    Else
                        Line = Line & Item.SubItems(i).Text & ControlChars.Tab
                    End If
                End If
            Next
            For m = 0 To NewColumnCount - 1
                If NewColumnItems(m) <> strRemoved Then
                    If Item Is LItem Then
                        Line = Line & NewColumnItems(m) & ControlChars.Tab
                    Else
                        Line = Line & ControlChars.Tab
                    End If
                End If
            Next
            ' Only the one trailing tab is cut, so trailing empty cells survive. For example,
            ' "A","" becomes "A<tab><tab>" and is written as "A<tab>". The column line above uses
            ' TrimEnd instead.
            Lines.Add(Line.Substring(0, Line.Length - 1))
        Next

        ' The index is kept because LoadPLB recreates every item, and after that LItem is no
        ' longer in the list.
        Dim Selected As Integer = LItem.Index
        Try
            ' FileMode.Create truncates the existing file. The saved header goes first, then the
            ' column line and the part lines, each ending in CR LF.
            Dim fs As New FileStream(PlbFileName, FileMode.Create)
            Dim w As New StreamWriter(fs)
            w.Write(FileHeader & vbCrLf)
            For Each Line In Lines
                w.Write(Line & vbCrLf)
            Next
            w.Close()
            fs.Close()
        Catch ex As Exception
            Call ModuleMessages.Messages.MessageErrorFileSave()
        End Try
        ' The reload shows what is now on disk. If the save failed, that is the old file.
        LoadPLB()
        ' The same row is selected again when the reloaded list is long enough to have it.
        If Selected < ListView1.Items.Count Then
            ListView1.Items(Selected).Selected = True
            ListView1.Items(Selected).EnsureVisible()
        End If
        ListView1.Select()
    End Sub

End Class
