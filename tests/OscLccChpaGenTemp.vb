' Temporary: computes library rows with the program's own code. Deleted after use.
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

Public Class OscLccChpaGenTemp
    Private Shared Function Open(Of T As Form)(main As MainForm1, code As String) As T
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 Dim lv = CType(st.Controls.Find("ListView1", True)(0), ListView)
                 For Each it As ListViewItem In lv.Items
                     it.Selected = it.Text.Contains("(" & code & ")")
                 Next
                 CType(st.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
             End Sub)
        Return FindChild(Of T)(main)
    End Function
    Private Shared Function Row(f As Form, hbox As String, fam As String, desc As String, link As String, Optional vary As String = "") As String
        Dim h0 = OnUi(Function() CDbl(f.Controls.Find(hbox, True)(0).Text))
        Dim boxes As New List(Of String) From {""}
        If vary <> "" Then boxes.AddRange(vary.Split(","c))
        For Each vb In boxes
            Dim v0 As Double = 0
            If vb <> "" Then v0 = OnUi(Function() CDbl(f.Controls.Find(vb, True)(0).Text))
            For dv = 0 To If(vb = "", 0, 6)
                If vb <> "" Then SetT(f, vb & "=" & (v0 + 0.01 * dv).ToString("0.00"))
                For k = 0 To 20
                    If k > 0 Or vb <> "" Then
                        SetT(f, hbox & "=" & (h0 + 0.01 * k).ToString("0.00"))
                        Click(f, "ButtonOK")
                    End If
                    Dim r = OnUi(Function()
                                Dim name = CType(f.Controls.Find("TextBoxlandName", True)(0), TextBox).Text
                                Dim enc = Utilities.EncryptComponent(Wizard.ZENVEREXComponent, Utilities.ComponentPW)
                                File.AppendAllText("/tmp/oscgen/log.txt", fam & " [" & Wizard.ZENVEREXComponent & "] " & String.Join(",", enc.Select(Function(ch) AscW(ch).ToString()).ToArray()) & vbLf)
                                If enc.Contains(vbTab) Or enc.Contains(vbCr) Or enc.Contains(vbLf) Then Return ""
                                File.AppendAllText("/tmp/oscgen/plain-" & fam & ".txt", Wizard.ZENVEREXComponent & " | " & Wizard.ZENVEREXProcess & " | " & Wizard.ZENVEREXLand & " | " & name & vbLf)
                                Return enc & vbTab & Wizard.ZENVEREXProcess & vbTab & Wizard.ZENVEREXLand & vbTab & name & vbTab & desc & vbTab & link & vbCrLf
                            End Function)
                    If r <> "" Then Return r
                Next
            Next
            If vb <> "" Then SetT(f, vb & "=" & v0.ToString("0.00"))
        Next
        Throw New Exception("no clean variant " & fam & " " & BoxText())
    End Function
    Private Shared Sub SetT(f As Form, vals As String)
        OnUi(Sub()
                 For Each kv In vals.Split(";"c)
                     Dim p = kv.Split("="c)
                     Dim c = f.Controls.Find(p(0), True)(0)
                     If TypeOf c Is CheckBox Then
                         CType(c, CheckBox).Checked = (p(1) = "1")
                     ElseIf TypeOf c Is ComboBox Then
                         CType(c, ComboBox).SelectedIndex = CInt(p(1))
                     Else
                         c.Text = p(1)
                     End If
                 Next
             End Sub)
    End Sub
    Private Shared Sub Click(f As Form, btn As String)
        OnUi(Sub() CType(f.Controls.Find(btn, True)(0), Button).PerformClick())
    End Sub

    <Fact>
    Public Sub Gen()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        ' OSC: the demo part of each lead style
        Dim o = Open(Of OSC)(m, "OSC")
        Dim osc As String = ""
        Dim hb = {"TextBoxCHmax", "TextBoxSHmax", "TextBoxJLHmax", "TextBoxJLHmax"}
        Dim vb = {"TextBoxCL1Tol", "TextBoxSTTol,TextBoxSWTol,TextBoxSL1Tol", "TextBoxJLLTol,TextBoxJLWTol", "TextBoxJLLTol,TextBoxJLWTol"}
        Dim ds = {"Oscillator 4 pad corner concave 3.2 x 5.0 mm", "Oscillator 6 pad side concave 5.0 x 7.0 mm", "Oscillator 4 J-lead 9.6 x 14.0 mm", "Oscillator 4 L-lead 3.5 x 8.0 mm"}
        For i = 0 To 3
            SetT(o, "ComboBoxLeadStyle=" & i)
            Click(o, "ButtonDemo")
            osc &= Row(o, hb(i), "OSC", ds(i), "http://www.example.com/parts/osc" & (i + 1), vb(i))
        Next
        File.WriteAllText("/work/tools/plb/OSC.rows", osc)
        OnUi(Sub() o.Close())
        ' LCC
        Dim l = Open(Of LCC)(m, "LCC")
        Click(l, "ButtonDemo")
        Dim lcc = Row(l, "TextBoxHmax", "LCC", "LCC 52 pins 1.27 mm pitch", "http://www.example.com/parts/lcc52", "TextBoxT1min,TextBoxW1min")
        Click(l, "ButtonReset")
        SetT(l, "TextBoxPitch=1.27;TextBoxPinsL1=5;TextBoxPinsL2=5;TextBoxL1min=8.64;TextBoxL1max=9.14;TextBoxL2min=8.64;TextBoxL2max=9.14;TextBoxT1min=1.02;TextBoxT1max=1.52;TextBoxW1min=0.56;TextBoxW1max=0.71;TextBoxHmax=2.03")
        OnUi(Sub() l.RadioButtonPin1Side.Checked = True)
        Click(l, "ButtonOK")
        lcc &= Row(l, "TextBoxHmax", "LCC", "LCC 20 pins 1.27 mm pitch", "http://www.example.com/parts/lcc20", "TextBoxT1min,TextBoxW1min")
        File.WriteAllText("/work/tools/plb/LCC.rows", lcc)
        OnUi(Sub() l.Close())
        ' CHPA: the demo part of each lead style
        Dim c = Open(Of CHPA)(m, "CHPA")
        Dim chpa As String = ""
        Dim cd = {"Chip array 8 pins 0.80 mm flat", "Chip array 8 pins 0.80 mm concave", "Chip array convex", "Chip array 4 side concave"}
        For i = 0 To 3
            SetT(c, "ComboBoxLeadStyle=" & i)
            Click(c, "ButtonDemo")
            chpa &= Row(c, "TextBoxHmax", "CHPA", cd(i), "http://www.example.com/parts/chpa" & (i + 1), "TextBoxT1min,TextBoxW1min,TextBoxL1min")
        Next
        File.WriteAllText("/work/tools/plb/CHPA.rows", chpa)
        OnUi(Sub() c.Close())
    End Sub
End Class
