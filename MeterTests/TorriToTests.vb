Imports System.Reflection
Imports TorriTo

Public Class TorriToTests
    Implements IDisposable

    ''' <summary>
    ''' Settings file beside the test executable; tests write it to preset values before the form
    ''' loads, and it is deleted around each test so every test starts from defaults.
    ''' </summary>
    Private Shared ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "TorriTo_INI.txt")

    Public Sub New()
        ' xUnit builds a new instance of this class for each test, so this delete runs before
        ' every test.
        File.Delete(IniFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing the default instance makes the next read of Forms.Form1 build a fresh form, so
        ' no test sees another test's form or its state.
        Global.TorriTo.My.MyProject.Forms.Form1 = Nothing
        File.Delete(IniFile)
    End Sub

    ' The program's default Form1, shown, so its Load has run
    Private Shared Function OpenForm1() As Form1
        ' Reading the default-instance property creates the form on first access; Show then runs
        ' its Load handler.
        Dim f As Form1 = Global.TorriTo.My.MyProject.Forms.Form1
        f.Show()
        Return f
    End Function

    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        ' GetField returns Nothing for an unknown or non-private name, so a misspelt name fails
        ' here with a NullReferenceException.
        Return o.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    <Fact>
    Public Sub WindowOpensThroughTheProgramStartWithItsSettingsRead()
        File.WriteAllText(IniFile, "Site = Ostia" & vbCrLf & "SpecMaxDb = 120" & vbCrLf)
        Dim title As String = "", site As String = "", maxDb As Double, opacity As Double
        Dim f As Form1 = Global.TorriTo.My.MyProject.Forms.Form1
        ' Values are captured in Shown, which comes after Load, so they reflect the settings file.
        ' Close goes through BeginInvoke so it runs after the Shown handler returns, and the
        ' closed main form then ends the message loop.
        AddHandler f.Shown, Sub()
                                title = f.Text : site = f.txt_Site.Text
                                maxDb = f.txt_SpecMaxDb.NumericValue : opacity = f.Opacity
                                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                            End Sub
        ' Run blocks until the main form closes, so the asserts below only see the values captured
        ' in Shown.
        Global.TorriTo.My.MyProject.Application.Run(New String() {})
        Assert.StartsWith("TorriTo - V", title)
        Assert.Equal("Ostia", site)
        Assert.Equal(120, maxDb)
        Assert.Equal(1, opacity)
    End Sub

    <Fact>
    Public Sub PanelsFoldToTheirCaptionAndUnfoldToTheirDesignedHeight()
        Dim f As Form1 = OpenForm1()
        ' The height before any click is the designed height the second click must restore.
        Dim designed As Integer = f.GroupBox3.Height
        Raise(f.GroupBox3, "OnClick")
        Assert.True(f.GroupBox3.Height < 20)
        Raise(f.GroupBox3, "OnClick")
        Assert.Equal(designed, f.GroupBox3.Height)
        ' This panel folds by collapsing the splitter's second panel instead of shrinking its own
        ' height.
        Raise(f.GroupBox_Bands, "OnClick")
        Assert.True(f.SplitContainer1.Panel2Collapsed)
        Raise(f.GroupBox_Bands, "OnClick")
        Assert.False(f.SplitContainer1.Panel2Collapsed Or f.SplitContainer1.Panel1Collapsed)
    End Sub

    <Fact>
    Public Sub TheCalibratorStartsFoldedAndUnfoldsOnlyAfterTheRightPassword()
        ' Saved with the panel open
        File.WriteAllText(IniFile, "GroupBox2_Height = 200" & vbCrLf)
        ' Although the file saves the panel as 200 high, the calibrator must still open folded.
        Dim f As Form1 = OpenForm1()
        ' The designed height of this panel is element 2 of the private PanelHeight array.
        Dim designed As Integer = CType(Field(f, "PanelHeight"), Integer())(2)
        Dim pdb As PasswordDialogBox = CType(Field(f, "PDB"), PasswordDialogBox)
        Dim folded As Integer = f.GroupBox2.Height
        Assert.True(folded < 20)
        ' Cancelled
        Raise(f.GroupBox2, "OnClick")
        Assert.True(pdb.Visible)
        ' Single throws unless exactly one button has this caption, so a renamed button fails the
        ' test here.
        pdb.Controls.OfType(Of Button).Single(Function(b) b.Text = "Cancel").PerformClick()
        Assert.False(pdb.Visible)
        Assert.Equal(folded, f.GroupBox2.Height)
        ' Wrong
        Raise(f.GroupBox2, "OnClick")
        pdb.Controls.OfType(Of TextBox).Single.Text = "wrong"
        pdb.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
        ' After a wrong password, the next click must bring the dialog back and leave the panel
        ' folded.
        Raise(f.GroupBox2, "OnClick")
        Assert.True(pdb.Visible)
        Assert.Equal(folded, f.GroupBox2.Height)
        ' Hidden by hand so the next click's Visible check starts from a closed dialog.
        pdb.Hide()
        ' Right, set by the test itself
        pdb.Password = CStr(Field(f, "RequestedPassword"))
        ' With the dialog's Password equal to RequestedPassword, the click unfolds the panel
        ' without showing the dialog.
        Raise(f.GroupBox2, "OnClick")
        Assert.False(pdb.Visible)
        Assert.Equal(designed, f.GroupBox2.Height)
    End Sub

    <Fact>
    Public Sub ListsAreFilledAndKeepTheirSelection()
        ' The assertions below expect the device lists to be filled, in order, from these
        ' semicolon-separated names.
        Environment.SetEnvironmentVariable("WINMM_IN_DEVICES", "Mic A;Mic B")
        Environment.SetEnvironmentVariable("WINMM_OUT_DEVICES", "Out A;Out B;Out C")
        Dim f As Form1 = OpenForm1()
        ' Set before the list is filled; after the drop-down refills it, index 1 must show "Mic
        ' B".
        f.SelectedAudioIn = 1
        Raise(f.cmb_AudioInDevices, "OnDropDown")
        Assert.Equal({"Mic A", "Mic B"}, f.cmb_AudioInDevices.Items.Cast(Of String))
        Assert.Equal("Mic B", f.cmb_AudioInDevices.Text)
        ' A blank item placed in the list beforehand; after the refill, index 2 must still show
        ' "Out C", the third name from the variable.
        f.cmb_AudioOutDevices.Items.Add("")
        f.SelectedAudioOut = 2
        Raise(f.cmb_AudioOutDevices, "OnDropDown")
        Assert.Equal("Out C", f.cmb_AudioOutDevices.Text)
        ' Choosing in the combo box must write the index back to SelectedAudioOut.
        f.cmb_AudioOutDevices.SelectedIndex = 0
        Assert.Equal(0, f.SelectedAudioOut)

        ' The window list must match the enum names in declaration order.
        Assert.Equal([Enum].GetNames(GetType(FHT.WindowTypes)), f.cmb_Spec_Window.Items.Cast(Of String))
        f.cmb_Spec_Window.SelectedIndex = 2
        Raise(f.cmb_Spec_Window, "OnDropDown")
        Assert.Equal(2, f.cmb_Spec_Window.SelectedIndex)
        f.cmb_Samples.Text = "32768"
        Raise(f.cmb_Samples, "OnDropDown")
        Assert.Equal("32768", f.cmb_Samples.Text)
    End Sub

    <Fact>
    Public Sub TheSamplesBoxDrawsItsNumberOnOneLine()
        Dim f As Form1 = OpenForm1()
        Using bmp As New Bitmap(30, 40), g As Graphics = Graphics.FromImage(bmp)
            ' Index 2 with the ComboBoxEdit state draws the edit part of the box into a 30 by 40
            ' bitmap.
            Raise(f.cmb_Samples, "OnDrawItem", New DrawItemEventArgs(g, f.cmb_Samples.Font, New Rectangle(0, 0, 30, 40), 2, DrawItemState.ComboBoxEdit))
            ' Counts the rows holding at least one pixel that differs from BackColor. One line of
            ' text inks at most Font.Height rows, while a number wrapped onto two lines would ink
            ' more.
            Dim inked As Integer = Enumerable.Range(0, 40).Count(Function(y) Enumerable.Range(0, 30).Any(Function(x) bmp.GetPixel(x, y).ToArgb <> f.cmb_Samples.BackColor.ToArgb))
            Assert.InRange(inked, 1, f.cmb_Samples.Font.Height)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsSavedOnClosingAreRestoredAtTheNextStart()
        Environment.SetEnvironmentVariable("WINMM_IN_DEVICES", "Mic A;Mic B")
        Dim f As Form1 = OpenForm1()
        f.txt_Site.Text = "Lido"
        f.txt_Calibration.Text = "2.5"
        f.chk_SpecLog.Checked = False
        f.cmb_Spec_Window.Text = "Hamming"
        f.cmb_Samples.Text = "16384"
        Raise(f.cmb_AudioInDevices, "OnDropDown")
        f.cmb_AudioInDevices.SelectedIndex = 1
        f.SelectedAudioOut = 3
        ' This click folds GroupBox6; the restarted form must open with it still folded.
        Raise(f.GroupBox6, "OnClick")
        ' Written where the decimal separator is a comma
        ZeroCalibration = 0.5
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' it-IT writes decimals with a comma, so the save on Close happens under that culture. The
        ' Finally block puts the culture back even if Close throws, and the restarted form must
        ' still read 2.5 and 0.5.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            f.Close()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Dropping the old instance and zeroing ZeroCalibration means the new form and the assert
        ' can only get their values from the saved file.
        Global.TorriTo.My.MyProject.Forms.Form1 = Nothing
        ZeroCalibration = 0

        f = OpenForm1()
        Assert.Equal(0.5F, ZeroCalibration)
        Assert.Equal("Lido", f.txt_Site.Text)
        Assert.Equal(2.5, f.txt_Calibration.NumericValue)
        Assert.False(f.chk_SpecLog.Checked)
        Assert.Equal("Hamming", f.cmb_Spec_Window.Text)
        Assert.Equal("16384", f.cmb_Samples.Text)
        Assert.Equal(1, f.SelectedAudioIn)
        Assert.Equal(3, f.SelectedAudioOut)
        Assert.True(f.GroupBox6.Height < 20)
    End Sub

    <Fact>
    Public Sub MyTextBoxClampsItsValueAndRefusesTextThatIsNoNumber()
        ' Range 0 to 10 with one decimal place.
        Dim t As New MyTextBox With {.MinValue = 0, .MaxValue = 10, .Decimals = 1}
        ' 25 is above MaxValue, so it is stored as 10 and shown with one decimal as "10.0".
        t.NumericValue = 25
        Assert.Equal(10, t.NumericValue)
        Assert.Equal("10.0", t.Text)
        t.NumericValueInteger = -4
        Assert.Equal(0, t.NumericValueInteger)
        t.Text = "7.5"
        Assert.Equal(7.5, t.NumericValue)
        ' Text that is not a number leaves NumericValue at the last valid value, 7.5.
        t.Text = "abc"
        Assert.Equal(7.5, t.NumericValue)
    End Sub

    <Fact>
    Public Sub MyButtonTogglesCheckedOnClickOnlyAsACheckButton()
        Using f As New Form
            ' Both buttons sit on a shown form, because PerformClick raises Click only when the
            ' button can be selected.
            Dim check As New MyButton With {.CheckButton = True, .Parent = f}
            Dim plain As New MyButton With {.Parent = f}
            f.Show()
            check.PerformClick()
            plain.PerformClick()
            Assert.True(check.Checked)
            Assert.False(plain.Checked)
            check.PerformClick()
            Assert.False(check.Checked)
        End Using
    End Sub

End Class
