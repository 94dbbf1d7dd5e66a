' Temporary: computes library rows with the program's own code. Deleted after use.
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

Public Class ChipMldMelfGenTemp
    Private Shared Function Open(Of T As Form)(main As MainForm1, code As String) As T
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 Dim lv = CType(st.Controls.Find("ListView1", True)(0), ListView)
                 For Each it As ListViewItem In lv.Items
                     If it.Text.Contains("(" & code & ")") Then it.Selected = True
                 Next
                 CType(st.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
             End Sub)
        Return FindChild(Of T)(main)
    End Function
    Private Shared Function Row(f As Form, desc As String, link As String) As String
        Return OnUi(Function()
                        Dim name = CType(f.Controls.Find("TextBoxlandName", True)(0), TextBox).Text
                        Dim enc = Utilities.EncryptComponent(Wizard.ZENVEREXComponent, Utilities.ComponentPW)
                        If enc.Contains(vbTab) Or enc.Contains(vbCr) Or enc.Contains(vbLf) Then File.AppendAllText("/tmp/cmm-plain.txt", "BAD " & Wizard.ZENVEREXComponent & vbLf) : Return Nothing
                        File.AppendAllText("/tmp/cmm-plain.txt", Wizard.ZENVEREXComponent & " | " & Wizard.ZENVEREXProcess & " | " & Wizard.ZENVEREXLand & " | " & name & vbLf)
                        Return enc & vbTab & Wizard.ZENVEREXProcess & vbTab & Wizard.ZENVEREXLand & vbTab & name & vbTab & desc & vbTab & link & vbCrLf
                    End Function)
    End Function
    Private Shared Sub SetT(f As Form, vals As String)
        OnUi(Sub()
                 For Each kv In vals.Split(";"c)
                     Dim p = kv.Split("="c)
                     Dim c = f.Controls.Find(p(0), True)(0)
                     If TypeOf c Is ComboBox Then CType(c, ComboBox).SelectedIndex = CInt(p(1)) Else c.Text = p(1)
                 Next
             End Sub)
    End Sub
    Private Shared Function Try2(f As Form, vals As String, hs As String(), desc As String, link As String) As String
        For Each h In hs
            Click(f, "ButtonReset")
            SetT(f, vals.Replace("#H", h))
            Click(f, "ButtonOK")
            Dim r = Row(f, desc, link)
            If r IsNot Nothing Then Return r
        Next
        Throw New Exception("no good value " & vals)
    End Function
    Private Shared Sub Click(f As Form, btn As String)
        OnUi(Sub() CType(f.Controls.Find(btn, True)(0), Button).PerformClick())
    End Sub

    <Fact>
    Public Sub Gen()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim c = Open(Of Chip)(m, "CHP")
        Click(c, "ButtonDemo")
        Dim s = Row(c, "Capacitor chip 3.20 x 1.60 mm", "http://www.example.com/parts/capc3216")
        s &= Try2(c, "ComboBoxFamily=6;TextBoxLmin=1.50;TextBoxLmax=1.70;TextBoxTmin=0.20;TextBoxTmax=0.50;TextBoxWmin=0.70;TextBoxWmax=0.90;TextBoxHmax=#H", {"0.60", "0.55", "0.65", "0.50", "0.70", "0.45", "0.75", "0.80"}, "Resistor chip 1.60 x 0.80 mm", "http://www.example.com/parts/resc1608")
        File.WriteAllText("/work/tools/plb/CHP.rows", s)
        OnUi(Sub() c.Close())

        Dim d = Open(Of MLD)(m, "MLD")
        Click(d, "ButtonDemo")
        s = Row(d, "Polarized molded capacitor 7.20 x 4.30 mm", "http://www.example.com/parts/capmp7343")
        s &= Try2(d, "ComboBoxFamily=6;TextBoxLmin=3.00;TextBoxLmax=3.40;TextBoxTmin=0.50;TextBoxTmax=1.00;TextBoxTWmin=1.10;TextBoxTWmax=1.40;TextBoxWmin=1.40;TextBoxWmax=1.80;TextBoxHmax=#H", {"1.60", "1.50", "1.70", "1.40", "1.80", "1.30"}, "Molded resistor 3.20 x 1.60 mm", "http://www.example.com/parts/resm3216")
        File.WriteAllText("/work/tools/plb/MLD.rows", s)
        OnUi(Sub() d.Close())

        Dim e = Open(Of MELF)(m, "MELF")
        Click(e, "ButtonDemo")
        s = Row(e, "MELF diode 3.50 x 1.65 mm", "http://www.example.com/parts/diomelf3516")
        s &= Try2(e, "ComboBoxFamily=2;TextBoxLmin=5.70;TextBoxLmax=6.10;TextBoxTmin=0.90;TextBoxTmax=1.30;TextBoxWmin=2.30;TextBoxWmax=#H", {"2.50", "2.55", "2.60", "2.45"}, "MELF resistor 5.90 x 2.40 mm", "http://www.example.com/parts/resmelf5924")
        File.WriteAllText("/work/tools/plb/MELF.rows", s)
        OnUi(Sub() e.Close())
        File.AppendAllText("/tmp/cmm-plain.txt", BoxText())
    End Sub
End Class
