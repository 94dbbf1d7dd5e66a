' Temporary: computes library rows with the program's own code. Deleted after use.
Imports System.Reflection
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

Public Class QFPGenTemp
    Private Shared Function Open(Of T As Form)(main As MainForm1, code As String) As T
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 Dim lv = CType(st.Controls.Find("ListView1", True)(0), ListView)
                 For Each it As ListViewItem In lv.Items
                     If it.Text.Contains("(" & code & ")") OrElse it.Text.Contains("(" & code & " ") Then it.Selected = True
                 Next
                 CType(st.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
             End Sub)
        Return FindChild(Of T)(main)
    End Function
    Private Shared rnd As New Random(7)
    Private Shared Function Row(f As Form, fam As String, desc As String, link As String) As String
        Dim names = {"TextBoxT1min", "TextBoxT1max", "TextBoxW1min", "TextBoxW1max", "TextBoxHmax", "TextBoxL1min", "TextBoxL1max", "TextBoxL2min", "TextBoxL2max", "TextBoxAmin", "TextBoxBmin"}
        names = OnUi(Function() names.Where(Function(n) f.Controls.Find(n, True).Length > 0 AndAlso f.Controls.Find(n, True)(0).Visible AndAlso f.Controls.Find(n, True)(0).Text <> "").ToArray())
        Dim base = OnUi(Function() names.Select(Function(n) CDbl(f.Controls.Find(n, True)(0).Text)).ToArray())
        For k = 0 To 400
            If k > 0 Then
                Dim v = base.Select(Function(x) x + 0.01 * rnd.Next(-3, 4)).ToArray()
                If rnd.Next(2) = 0 Then v(4) = base(4) + 0.01 * rnd.Next(0, 20) Else v(4) = Math.Max(0.6, base(4) - 0.5) + 0.01 * rnd.Next(0, 20)
                If v(1) <= v(0) Then v(1) = v(0) + 0.1
                If v(3) <= v(2) Then v(3) = v(2) + 0.05
                SetT(f, String.Join(";", Enumerable.Range(0, names.Length).Select(Function(i) names(i) & "=" & v(i).ToString("0.00")).ToArray()))
                Try
                    Click(f, "ButtonOK")
                Catch ex As Exception
                    File.AppendAllText("/tmp/qw/dbg.txt", fam & " EXC " & ex.InnerException.ToString() & vbLf)
                    Continue For
                End Try
            End If
            Dim r = OnUi(Function()
                        Dim name = CType(f.Controls.Find("TextBoxlandName", True)(0), TextBox).Text
                        Dim enc = Utilities.EncryptComponent(Wizard.ZENVEREXComponent, Utilities.ComponentPW)
                        If enc.Contains(vbTab) Or enc.Contains(vbCr) Or enc.Contains(vbLf) Then
                            File.AppendAllText("/tmp/qw/dbg.txt", fam & " " & Wizard.ZENVEREXComponent & " ok=" & CType(f.Controls.Find("ButtonOK", True)(0), Button).Enabled & vbLf)
                            Return ""
                        End If
                        File.AppendAllText("/tmp/qw/plain-" & fam & ".txt", Wizard.ZENVEREXComponent & " | " & Wizard.ZENVEREXProcess & " | " & Wizard.ZENVEREXLand & " | " & name & vbLf)
                        Return enc & vbTab & Wizard.ZENVEREXProcess & vbTab & Wizard.ZENVEREXLand & vbTab & name & vbTab & desc & vbTab & link & vbCrLf
                    End Function)
            If r <> "" Then Return r
        Next
        Throw New Exception("no clean variant " & fam)
    End Function
    Private Shared Sub SetT(f As Form, vals As String)
        OnUi(Sub()
                 For Each kv In vals.Split(";"c)
                     Dim p = kv.Split("="c)
                     Dim c = f.Controls.Find(p(0), True)(0)
                     If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = (p(1) = "1") Else c.Text = p(1)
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
        ' QFP
        Dim q = Open(Of QFP)(m, "QFP")
        Click(q, "ButtonDemo")
        Dim qfp = Row(q, "QFP", "QFP 52 pins 0.50 mm pitch 7 x 10 mm body", "http://www.example.com/parts/qfp52")
        Click(q, "ButtonReset")
        SetT(q, "TextBoxPitch=0.80;TextBoxPinsA=11;TextBoxPinsB=11;TextBoxL1min=11.75;TextBoxL1max=12.25;TextBoxL2min=11.75;TextBoxL2max=12.25;TextBoxT1min=0.45;TextBoxT1max=0.75;TextBoxW1min=0.30;TextBoxW1max=0.45;TextBoxAmax=10.10;TextBoxBmax=10.10;TextBoxHmax=1.20")
        OnUi(Sub() q.RadioButtonPin1Top.Checked = True)
        Click(q, "ButtonOK")
        qfp &= Row(q, "QFP", "QFP 44 pins 0.80 mm pitch 10 x 10 mm body", "http://www.example.com/parts/qfp44")
        File.WriteAllText("/work/tools/plb/QFP.rows", qfp)
        OnUi(Sub() q.Close())
        ' CQFP
        q = Open(Of QFP)(m, "CQFP")
        Click(q, "ButtonDemo")
        Dim cq = Row(q, "CQFP", "CQFP 52 pins 1.27 mm pitch", "http://www.example.com/parts/cqfp52")
        Click(q, "ButtonReset")
        SetT(q, "TextBoxPitch=0.635;TextBoxPinsA=17;TextBoxPinsB=17;TextBoxL1min=17.05;TextBoxL1max=17.45;TextBoxL2min=17.05;TextBoxL2max=17.45;TextBoxT1min=0.50;TextBoxT1max=0.80;TextBoxW1min=0.20;TextBoxW1max=0.30;TextBoxAmax=14.10;TextBoxBmax=14.10;TextBoxHmax=3.00")
        Click(q, "ButtonOK")
        cq &= Row(q, "CQFP", "CQFP 68 pins 0.635 mm pitch", "http://www.example.com/parts/cqfp68")
        File.WriteAllText("/work/tools/plb/CQFP.rows", cq)
        OnUi(Sub() q.Close())
        ' PLCC
        q = Open(Of QFP)(m, "PLCC")
        Click(q, "ButtonDemo")
        Dim pl = Row(q, "PLCC", "PLCC 32 pins 1.27 mm pitch", "http://www.example.com/parts/plcc32")
        Click(q, "ButtonReset")
        SetT(q, "TextBoxPitch=1.27;TextBoxPinsA=11;TextBoxPinsB=11;TextBoxL1min=17.40;TextBoxL1max=17.65;TextBoxL2min=17.40;TextBoxL2max=17.65;TextBoxT1min=1.50;TextBoxT1max=2.00;TextBoxW1min=0.33;TextBoxW1max=0.53;TextBoxAmax=16.66;TextBoxBmax=16.66;TextBoxHmax=4.57")
        Click(q, "ButtonOK")
        pl &= Row(q, "PLCC", "PLCC 44 pins 1.27 mm pitch", "http://www.example.com/parts/plcc44")
        File.WriteAllText("/work/tools/plb/PLCC.rows", pl)
        OnUi(Sub() q.Close())
        ' QFN
        Dim n = Open(Of QFN)(m, "QFN")
        Click(n, "ButtonDemo")
        Dim qn = Row(n, "QFN", "QFN 20 pins 0.80 mm pitch with thermal tab", "http://www.example.com/parts/qfn20")
        Click(n, "ButtonReset")
        SetT(n, "CheckBoxPullback=1")
        Click(n, "ButtonDemo")
        qn &= Row(n, "QFN", "QFN 24 pins 0.50 mm pitch pullback leads", "http://www.example.com/parts/qfn24pb")
        File.WriteAllText("/work/tools/plb/QFN.rows", qn)
        OnUi(Sub() n.Close())
        ' SON
        Dim s = Open(Of SON)(m, "SON")
        Click(s, "ButtonDemo")
        Dim sn = Row(s, "SON", "SON 10 pins 0.50 mm pitch with thermal tab", "http://www.example.com/parts/son10")
        Click(s, "ButtonReset")
        SetT(s, "CheckBoxPullback=1")
        Click(s, "ButtonDemo")
        sn &= Row(s, "SON", "SON 10 pins 0.50 mm pitch pullback leads", "http://www.example.com/parts/son10pb")
        File.WriteAllText("/work/tools/plb/SON.rows", sn)
        OnUi(Sub() s.Close())
        File.WriteAllText("/tmp/qw/boxes.txt", BoxText())
        StopProgram()
    End Sub
End Class
