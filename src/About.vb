' Shows a read-only summary of license and version details held on MainForm1, and hands one
' setting back. On load, each user, product and option value on MainForm1 is copied into a
' matching text box, check box, radio button or label. The only value written back is the
' auto-check choice, which is saved to MainForm1.DfltAutoChk when the form closes. CreateLineArray
' is a separate helper that splits a text line into non-empty tokens stored in LineItems.
Imports System.Windows.Forms.DialogResult
Imports System.IO
Public Class About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Scratch string used by About_Load to build the version text.
    ''' </summary>
    Dim strtemp As String
    Dim i As Integer
    ''' <summary>
    ''' Replaced with a new list on every CreateLineArray call, so it only ever holds tokens from
    ''' the most recent line.
    ''' </summary>
    Dim LineItems As ArrayList   'Holds data from line of file
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sr As System.IO.StreamReader
        Dim fs As FileStream
        Dim LicenseHold As String = MainForm1.LicenseFile

        ' Display information from License.dat file
        TextBoxUserName.Text = MainForm1.strUserName
        TextBoxCompanyName.Text = MainForm1.strCompanyName
        TextBoxLicenseType.Text = MainForm1.strLicenseType
        ' DfltAutoChk is written by AboutClosing as strAutoChk followed by "YES" or "NO", so
        ' checking only the suffix reads that value back whatever the prefix is.
        If MainForm1.DfltAutoChk.EndsWith("YES") Then
            CheckBoxAutoChk.Checked = True
        Else
            CheckBoxAutoChk.Checked = False
        End If
        ' The three parts are joined with no separator, and every "Version " is then removed. For
        ' example, "Version 2.1" + ".4" + "b" would display as "2.1.4b".
        strtemp = MainForm1.Version + MainForm1.Build + MainForm1.Variation
        strtemp = strtemp.Replace("Version ", "")
        TextBoxVersion.Text = strtemp

        ' The short date pattern follows the current culture, so the displayed format varies by
        ' machine.
        TextBoxDate.Text = MainForm1.ProgramVersionDate.ToShortDateString

        ' Each option flag is mirrored onto its own radio button, one after another.
        If MainForm1.OptionCalculator = True Then
            RadioButtonCalculator.Checked = True
        Else
            RadioButtonCalculator.Checked = False
        End If
        If MainForm1.OptionLibrarian = True Then
            RadioButtonLibrarian.Checked = True
        Else
            RadioButtonLibrarian.Checked = False
        End If
        If MainForm1.OptionWizard = True Then
            RadioButtonWizard.Checked = True
        Else
            RadioButtonWizard.Checked = False
        End If
        ' Each product license flag maps one-to-one onto a check box.
        If MainForm1.AllegroLicense = True Then
            CheckBoxAllegro.Checked = True
        Else
            CheckBoxAllegro.Checked = False
        End If
        If MainForm1.BoardStationLicense = True Then
            CheckBoxBoardStation.Checked = True
        Else
            CheckBoxBoardStation.Checked = False
        End If
        If MainForm1.CadstarLicense = True Then
            CheckBoxCadstar.Checked = True
        Else
            CheckBoxCadstar.Checked = False
        End If
        If MainForm1.ExpeditionLicense = True Then
            CheckBoxExpedition.Checked = True
        Else
            CheckBoxExpedition.Checked = False
        End If
        If MainForm1.OrcadLicense = True Then
            CheckBoxOrcad.Checked = True
        Else
            CheckBoxOrcad.Checked = False
        End If
        If MainForm1.PADSLicense = True Then
            CheckBoxPads.Checked = True
        Else
            CheckBoxPads.Checked = False
        End If
        If MainForm1.PadsAsciiLicense = True Then
            CheckBoxPADSASCII.Checked = True
        Else
            CheckBoxPADSASCII.Checked = False
        End If
        If MainForm1.PantheonLicense = True Then
            CheckBoxPantheon.Checked = True
        Else
            CheckBoxPantheon.Checked = False
        End If
        If MainForm1.PCadLicense = True Then
            CheckBoxPCAD.Checked = True
        Else
            CheckBoxPCAD.Checked = False
        End If
        If MainForm1.ProtelLicense = True Then
            CheckBoxProtel.Checked = True
        Else
            CheckBoxProtel.Checked = False
        End If
        If MainForm1.PulsonixLicense = True Then
            CheckBoxPulsonix.Checked = True
        Else
            CheckBoxPulsonix.Checked = False
        End If

        ' Expiry dates are already strings on MainForm1 and are shown exactly as stored, with no
        ' parsing.
        LabelCalcDate.Text = MainForm1.strCalcExpDate
        LabelLibrarianDate.Text = MainForm1.strLibExpDate
        LabelAllegroDate.Text = MainForm1.strAllegroExpDate
        LabelBoardstaDate.Text = MainForm1.strBoardstaExpDate
        LabelCadstarDate.Text = MainForm1.strCadstarExpDate
        LabelExpedDate.Text = MainForm1.strExpExpDate
        LabelOrcadDate.Text = MainForm1.strOrcadExpDate
        LabelPadsDate.Text = MainForm1.strPadsExpDate
        LabelPadsAsciiDate.Text = MainForm1.strPadsAExpDate
        LabelPCadDate.Text = MainForm1.strPcadExpDate
        LabelPantheonDate.Text = MainForm1.strPanExpDate
        LabelProtelDate.Text = MainForm1.strProtelExpDate
        LabelPulsonixDate.Text = MainForm1.strPulsExpDate

        ' The days-left figure appears only for a timed version; otherwise the label is cleared so
        ' no stale count remains.
        If MainForm1.TimedVersion = True Then
            CheckBoxTimed.Checked = True
            LabelTimedDays.Text = CStr(MainForm1.TimedDaysLeft)
        Else
            CheckBoxTimed.Checked = False
            LabelTimedDays.Text = ""
        End If


    End Sub
    ''' <summary>
    ''' Only the first character of strDelimiter is used as the separator, because it is converted
    ''' to a Char.
    ''' </summary>
    Public Sub CreateLineArray(ByVal txtLine As String, ByVal strDelimiter As String)
        ' Set an Array
        LineItems = New ArrayList

        ' Split line into "words"
        Dim anArray() As [String] = txtLine.Split(CType(strDelimiter, Char))
        Dim arrayEnum As IEnumerator = anArray.GetEnumerator()

        ' Add only Words
        While arrayEnum.MoveNext
            ' Consecutive delimiters produce empty tokens, and these are dropped here. For
            ' example, "a,,b" split on "," gives just "a" and "b".
            If arrayEnum.Current <> "" Then
                LineItems.Add(arrayEnum.Current)
            End If
        End While
    End Sub

    Private Sub LinkLabelVisit_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelVisit.LinkClicked
        ' The link's behaviour is handled entirely by MainForm1.VisitUs.
        MainForm1.VisitUs()
    End Sub

    ''' <summary>
    ''' Runs whenever the form closes, which keeps the check box state and the stored setting in
    ''' step for the next time About_Load reads it.
    ''' </summary>
    Private Sub AboutClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If CheckBoxAutoChk.Checked = True Then
            MainForm1.DfltAutoChk = MainForm1.strAutoChk & "YES"
        Else
            MainForm1.DfltAutoChk = MainForm1.strAutoChk & "NO"
        End If
    End Sub
End Class
