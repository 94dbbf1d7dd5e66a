' Lets the user pick a component family from a list and shows the matching panel for it. On load,
' the list is filled with family names, each with an abbreviation in parentheses. The item whose
' abbreviation equals MainForm1.UseCalculator is preselected. Each selection change pulls the
' abbreviation out of the item text into FamilyType and brings that family's panel to the front.
' OK, reached by the OK button or by a double-click, writes FamilyType back to
' MainForm1.UseCalculator and raises SelTypeOK.
Option Strict Off
Option Explicit On

Public Class SelType
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Abbreviation of the most recent selection, such as "SOT23". OK copies it to MainForm1, so it
	''' only holds a family after a selection change has set it.
	''' </summary>
	Private FamilyType As String
	Private Cancel As Boolean

    Public Event SelTypeOK()

    Public Sub New()
        InitializeComponent()
    End Sub
	
	Private Sub SelType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim I As Integer
		Dim J As Integer
		Dim ItemFamilyType As String
		Cancel = False
		ListView1.Items.Clear()
		Me.Text = "Select Component Family"
		ListView1.Items.Add("Ball Grid Array (BGA)")
		ListView1.Items.Add("Aluminum Electrolytic Capacitor (CAE)")
		ListView1.Items.Add("Ceramic Flat Pack (CFP)")
		ListView1.Items.Add("Ceramic Quad Flat Pack (CQFP)")
		ListView1.Items.Add("Chip (CHP)")
		ListView1.Items.Add("Chip Array (CHPA)")
		ListView1.Items.Add("Leadless Chip Carrier (LCC)")
		ListView1.Items.Add("Land Grid Array (LGA)")
		ListView1.Items.Add("Metal Electrode Face (MELF)")
		ListView1.Items.Add("Molded Body (MLD)")
		ListView1.Items.Add("Oscillator (OSC)")
		ListView1.Items.Add("Plastic Leaded Chip Carrier (PLCC)")
		ListView1.Items.Add("Quad Flat No-lead (QFN)")
		ListView1.Items.Add("Quad Flat Pack (QFP")
		' The QFP entry is added without its closing parenthesis, so the evaluation-version note
		' lands inside the parentheses before ")" is appended.
		I = ListView1.Items.Count - 1
        If MainForm1.EvalVersion Then
            ListView1.Items.Item(I).Text = ListView1.Items.Item(I).Text & " - Fully Functional"
            ListView1.Items.Item(I).BackColor = System.Drawing.SystemColors.InactiveCaption
            ListView1.Items.Item(I).ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        End If
        ' Gives "Quad Flat Pack (QFP)", or "Quad Flat Pack (QFP - Fully Functional)" in the
        ' evaluation version; both reduce to the code "QFP" below.
        ListView1.Items.Item(I).Text = ListView1.Items.Item(I).Text & ")"
        ListView1.Items.Add("Small Outline IC (SOIC)")
        ListView1.Items.Add("Small Outline Diode (SOD)")
		ListView1.Items.Add("Small Outline J-lead (SOJ)")
		ListView1.Items.Add("Small Outline No-lead (SON)")
		ListView1.Items.Add("Small Outline Transistor (SOT23 type)")
		ListView1.Items.Add("Small Outline Transistor (SOT223)")
		ListView1.Items.Add("Transistor Outline (TO)")
		' The first item is the default selection when no entry matches the current calculator.
		ListView1.TopItem.Selected = True

        For I = 0 To ListView1.Items.Count - 1
            ItemFamilyType = ListView1.Items.Item(I).Text
            ' Everything up to and including "(" is dropped. If an item had no "(", J would be -1
            ' and Remove(0, 0) would leave the text whole.
            J = ItemFamilyType.IndexOf("(")
            ItemFamilyType = ItemFamilyType.Remove(0, J + 1)
            ItemFamilyType = ItemFamilyType.Replace(")", "")
            ItemFamilyType = ItemFamilyType.Trim()
            ' Cutting at the first space turns "SOT23 type" into "SOT23" and "QFP - Fully
            ' Functional" into "QFP".
            J = ItemFamilyType.IndexOf(" ")
            If J > -1 Then
                ItemFamilyType = ItemFamilyType.Remove(J, ItemFamilyType.Length - J)
            End If
            ' On a match the default top selection and its highlight are cleared, and the matching
            ' row is selected and scrolled into view.
            If ItemFamilyType = MainForm1.UseCalculator Then
                ListView1.TopItem.Selected = False
                ListView1.Items.Item(I).Selected = True
                ListView1.TopItem.BackColor = System.Drawing.SystemColors.Window
                ListView1.Items.Item(I).EnsureVisible()
                Exit For
            End If
        Next

        ListView1.Select()
        Me.Refresh()

	End Sub
    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        OK()

    End Sub
	Private Sub ListView1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Any selection change, including the one made during load, marks the part as new.
        MainForm1.NewPart = True

        Dim I As Integer
        Dim Selected As ListViewItem
        Dim SelectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection

        SelectedItems = ListView1.SelectedItems
        I = 0
        For Each Selected In SelectedItems
            I = I + 1
        Next
        ' With nothing selected, the panels and FamilyType stay as they were.
        If I = 0 Then
        Else
            FamilyType = Selected.Text
            I = FamilyType.IndexOf("(")
            FamilyType = FamilyType.Remove(0, I + 1)
            FamilyType = FamilyType.Replace(")", "")
            FamilyType = FamilyType.Trim()
            I = FamilyType.IndexOf(" ")
            If I > -1 Then FamilyType = FamilyType.Remove(I, FamilyType.Length - I)
            If FamilyType = "BGA" Then
                PanelBGA.BringToFront()
            ElseIf FamilyType = "CAE" Then
                PanelCAE.BringToFront()
            ElseIf FamilyType = "CFP" Then
                PanelCFP.BringToFront()
            ElseIf FamilyType = "CQFP" Then
                PanelCQFP.BringToFront()
            ElseIf FamilyType = "CHP" Then
                PanelChip.BringToFront()
            ElseIf FamilyType = "CHPA" Then
                PanelCHPA.BringToFront()
            ElseIf FamilyType = "LCC" Then
                PanelLCC.BringToFront()
            ElseIf FamilyType = "LGA" Then
                PanelLGA.BringToFront()
            ElseIf FamilyType = "MELF" Then
                PanelMLF.BringToFront()
            ElseIf FamilyType = "MLD" Then
                PanelMLD.BringToFront()
            ElseIf FamilyType = "OSC" Then
                PanelOSC.BringToFront()
            ElseIf FamilyType = "PLCC" Then
                PanelPLC.BringToFront()
            ElseIf FamilyType = "QFN" Then
                PanelQFN.BringToFront()
            ElseIf FamilyType = "QFP" Then
                PanelQFP.BringToFront()
            ElseIf FamilyType = "SOIC" Then
                PanelSOIC.BringToFront()
            ElseIf FamilyType = "SOD" Then
                PanelSOD.BringToFront()
            ElseIf FamilyType = "SOJ" Then
                PanelSOJ.BringToFront()
            ElseIf FamilyType = "SON" Then
                PanelSON.BringToFront()
            ElseIf FamilyType = "SOT23" Then
                PanelSOT23.BringToFront()
            ElseIf FamilyType = "SOT223" Then
                PanelSOT223.BringToFront()
            ElseIf FamilyType = "TO" Then
                PanelTO.BringToFront()
            Else
                ' Any abbreviation without its own panel shows LabelExempt instead.
                LabelExempt.BringToFront()
            End If
        End If
	End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        OK()

    End Sub

    Public Sub OK()
        ' Both the OK button and a double-click end here, so the chosen family is stored before
        ' the form is sent back and listeners are notified.
        MainForm1.UseCalculator = FamilyType
        Me.SendToBack()
        RaiseEvent SelTypeOK()
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Closing records a cancel and does not update MainForm1.UseCalculator.
        Cancel = True
        Me.Close()
    End Sub
End Class
