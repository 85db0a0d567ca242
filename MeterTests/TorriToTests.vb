Imports TorriTo

Public Class TorriToTests

    Private Shared ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "TorriTo_INI.txt")

    <Fact>
    Public Sub WindowOpensThroughTheProgramStartWithItsSettingsRead()
        File.WriteAllText(IniFile, "Site = Ostia" & vbCrLf & "SpecMaxDb = 120" & vbCrLf)
        Dim title As String = "", site As String = "", maxDb As Double, opacity As Double
        Dim f As Form1 = Global.TorriTo.My.MyProject.Forms.Form1
        AddHandler f.Shown, Sub()
                                title = f.Text : site = f.txt_Site.Text
                                maxDb = f.txt_SpecMaxDb.NumericValue : opacity = f.Opacity
                                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                            End Sub
        Global.TorriTo.My.MyProject.Application.Run(New String() {})
        File.Delete(IniFile)
        Assert.StartsWith("TorriTo - V", title)
        Assert.Equal("Ostia", site)
        Assert.Equal(120, maxDb)
        Assert.Equal(1, opacity)
    End Sub

    <Fact>
    Public Sub MyTextBoxClampsItsValueAndRefusesTextThatIsNoNumber()
        Dim t As New MyTextBox With {.MinValue = 0, .MaxValue = 10, .Decimals = 1}
        t.NumericValue = 25
        Assert.Equal(10, t.NumericValue)
        Assert.Equal("10.0", t.Text)
        t.NumericValueInteger = -4
        Assert.Equal(0, t.NumericValueInteger)
        t.Text = "7.5"
        Assert.Equal(7.5, t.NumericValue)
        t.Text = "abc"
        Assert.Equal(7.5, t.NumericValue)
    End Sub

    <Fact>
    Public Sub MyButtonTogglesCheckedOnClickOnlyAsACheckButton()
        Using f As New Form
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
