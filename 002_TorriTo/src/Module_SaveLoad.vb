' Saves the main form's geometry, control values and a few module-level settings to a plain
' "Name=value" text file beside the executable, and reads them back. Save_INI writes grouped,
' padded lines through TabString. Load_INI reads each line, lets ExtractParamName split off the
' name, and assigns the remaining value to whatever matches in a Select Case, skipping unknown
' names and header lines. After loading, LimitFormPosition pulls the form back inside the combined
' working area of all screens.
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing

Friend Module Module_SaveLoad

	Friend EventsAreEnabled As Boolean

	Friend Function AppTitleAndVersion(Optional ByVal Title As String = "") As String
		If Title = "" Then Title = Replace(My.Application.Info.AssemblyName, "_", " ")
		Dim s() As String = Split(My.Application.Info.Version.ToString, ".")
		Return Title & " - V" & s(0) & "." & s(1)
	End Function

	' ============================================================================
	'   LIMIT FORM SIZE AND POSITION, if out of the working area
	' ============================================================================

	Dim MaxScreenBounds As Rectangle
	''' <summary>
	''' Maximized or minimized forms are left untouched, because the system already positions them.
	''' </summary>
	Friend Sub LimitFormPosition(ByVal f As Form)
		If f.WindowState <> FormWindowState.Normal Then Exit Sub
		GetMaxScreenBounds()
		EnsureFormVisible(f)
	End Sub
	''' <summary>
	''' MaxScreenBounds starts as an empty rectangle at the origin and is only ever unioned here, so
	''' it always contains (0,0) and can only grow over repeated calls.
	''' </summary>
	Private Sub GetMaxScreenBounds()
		For Each Sc As Screen In Screen.AllScreens
			MaxScreenBounds = Rectangle.Union(MaxScreenBounds, Sc.WorkingArea)
		Next
	End Sub
	Private Sub EnsureFormVisible(ByVal frm As Form)

		With frm
			' Size is clamped to the screen union first and then raised to a 32x24 minimum, so the
			' minimum wins on a tiny union.
			.Width = Math.Min(.Width, MaxScreenBounds.Width)
			.Height = Math.Min(.Height, MaxScreenBounds.Height)
			.Width = Math.Max(.Width, 32)
			.Height = Math.Max(.Height, 24)
			' Left and Top are capped so the form's corner sits at least 50 px inside the right
			' edge and 100 px above the bottom edge; with bounds 0,0,1920x1040, a saved Left of
			' 3000 becomes 1870.
			.Left = Math.Min(.Left, MaxScreenBounds.Right - 50)
			.Top = Math.Min(.Top, MaxScreenBounds.Bottom - 100)
			' At least 100 px stay visible on the left. With Width 800 and MaxScreenBounds.Left 0, Left
			' cannot go below -700.
			.Left = Math.Max(.Left, MaxScreenBounds.Left + 100 - .Width)
			' Allowing only 10 px above the top edge keeps the title bar reachable for dragging.
			.Top = Math.Max(.Top, MaxScreenBounds.Top - 10)
		End With
	End Sub
	''' <summary>
	''' RestoreBounds gives the normal-state rectangle of a maximized or minimized form, so the file
	''' always holds a usable restore size.
	''' </summary>
	Friend Function GetFormRectangle(ByVal frm As Form) As Rectangle
		If frm.WindowState = FormWindowState.Normal Then
			Return frm.Bounds
		Else
			Return frm.RestoreBounds
		End If
	End Function

	' ============================================================================
	'   INI string function
	' ============================================================================
	Private Function TabString(ByVal Name As String, Optional ByVal Value As Double = Double.NaN, Optional ByVal fmt As String = "") As String
		' The name is padded to 22 characters after the "=" so values line up; "Form1_Top" (9
		' chars) gets 13 spaces.
		Dim s As New String(" "c, Math.Max(0, 22 - Name.Length))
		' The NaN default lets a caller write a bare name with no "=" or value.
		If Double.IsNaN(Value) Then Return Name
		Return Name & "=" & s & Value.ToString(fmt, GCI)
	End Function
	''' <summary>
	''' Boolean.ToString yields "True" or "False", which is exactly what Load_INI compares against.
	''' </summary>
	Private Function TabString(ByVal Name As String, ByVal Value As Boolean) As String
		Dim s As New String(" "c, Math.Max(0, 22 - Name.Length))
		Return Name & "=" & s & Value.ToString
	End Function
	Private Function TabString(ByVal Name As String, ByVal Value As String) As String
		Dim s As New String(" "c, Math.Max(0, 22 - Name.Length))
		Return Name & "=" & s & Value
	End Function

	Private Function Val_Double(ByVal l As String) As Double
		' Val only accepts "." as a decimal point and stops at the first non-numeric character, so
		' a comma is swapped first; "0,5" reads as 0.5 instead of 0.
		Return Val(l.Replace(",", "."))
	End Function
	Private Function Val_Int(ByVal l As String) As Integer
		' CInt rounds halves to even, so "12.5" gives 12 and "13.5" gives 14.
		Return CInt(Val(l))
	End Function

	''' <summary>
	''' The name is returned trimmed and s is left holding only the trimmed value, so "SpecSpeed=
	''' 4" returns "SpecSpeed" with s = "4". A line with no "=" becomes the whole name and s is
	''' emptied.
	''' </summary>
	Private Function ExtractParamName(ByRef s As String) As String
		Dim i As Integer = InStr(s, "=")
		If i > 0 Then
			ExtractParamName = Trim(Left(s, i - 1))
			s = Trim(Mid(s, i + 1))
			Exit Function
		End If
		ExtractParamName = Trim(s)
		s = ""
	End Function

	' ============================================================================
	'   INI File READ and WRITE
	' ============================================================================

	Private Function AssemblyName() As String
		Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
	End Function

	Friend Sub Save_INI()
		' The file sits in the startup folder and is named after the assembly, so renaming the
		' executable starts from a fresh file.
		Dim appPath As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
		Dim writer As StreamWriter = Nothing
		Try

			' CreateText overwrites any existing file, so every setting must be written again on
			' each save.
			writer = File.CreateText(appPath)
			writer.WriteLine(" Program Params")
			writer.WriteLine("==============================================")

			Dim R As Rectangle = GetFormRectangle(Form1)

			writer.WriteLine(TabString("Form1_Top", R.Top))
			writer.WriteLine(TabString("Form1_Left", R.Left))
			writer.WriteLine(TabString("Form1_Width", R.Width))
			writer.WriteLine(TabString("Form1_Height", R.Height))
			' The enum is widened to a number here, and Load_INI casts that number back to
			' FormWindowState.
			writer.WriteLine(TabString("Form1_WindowState", Form1.WindowState))
			writer.WriteLine(TabString("SplitterDistance", Form1.SplitContainer1.SplitterDistance))
			writer.WriteLine("")

			writer.WriteLine(" Audio InOut")
			writer.WriteLine("==============================================")
			writer.WriteLine(TabString("SelectedAudioIn", Form1.SelectedAudioIn))
			writer.WriteLine(TabString("SelectedAudioOut", Form1.SelectedAudioOut))
			writer.WriteLine("")

			writer.WriteLine(" Controls")
			writer.WriteLine("==============================================")
			writer.WriteLine(TabString("Calibration", Form1.txt_Calibration.Text))
			writer.WriteLine(TabString("RoundDisplayFreq", Form1.chk_RoundDisplayFreq.Checked))
			writer.WriteLine(TabString("GroupBox1_Height", Form1.GroupBox1.Height))
			writer.WriteLine(TabString("GroupBox2_Height", Form1.GroupBox2.Height))
			writer.WriteLine(TabString("GroupBox3_Height", Form1.GroupBox3.Height))
			writer.WriteLine(TabString("GroupBox4_Height", Form1.GroupBox4.Height))
			writer.WriteLine(TabString("GroupBox5_Height", Form1.GroupBox5.Height))
			writer.WriteLine(TabString("GroupBox6_Height", Form1.GroupBox6.Height))

			writer.WriteLine(TabString("BandsCount", Form1.txt_BandsCount.Text))
			writer.WriteLine(TabString("SpecMaxDb", Form1.txt_SpecMaxDb.Text))
			writer.WriteLine(TabString("SpecMinDb", Form1.txt_SpecMinDb.Text))
			writer.WriteLine(TabString("SpecSpeed", Form1.txt_SpecSpeed.Text))
			writer.WriteLine(TabString("Site", Form1.txt_Site.Text))
			writer.WriteLine(TabString("SpecLog", Form1.chk_SpecLog.Checked))
			writer.WriteLine(TabString("Spec_Window", Form1.cmb_Spec_Window.Text))
			writer.WriteLine(TabString("Spec_Samples", Form1.cmb_Samples.Text))
			writer.WriteLine(TabString("FirstSlot", Form1.txt_FirstSlot.Text))
			writer.WriteLine(TabString("WriteToFile", Form1.chk_WriteToFile.Checked))

			writer.WriteLine("")
			writer.WriteLine(" Calibrator")
			writer.WriteLine("===========================================")
			writer.WriteLine(TabString("CalibOutputDB", Form1.txt_CalibOutputDB.Text))
			writer.WriteLine(TabString("CalibEnableOut", Form1.chk_CalibEnableOut.Checked))
			writer.WriteLine(TabString("CalibSelectedBand", CalibSelectedBand))
			writer.WriteLine("")

			writer.WriteLine("==============================================")
			writer.WriteLine(" Special controls (without user interface)")
			writer.WriteLine("----------------------------------------------")
			writer.WriteLine("  1) Close the application")
			writer.WriteLine("  2) Change special controls values")
			writer.WriteLine("  3) Restart the application")
			writer.WriteLine("==============================================")
			' ToString uses the current culture and may write a comma decimal, which Val_Double
			' accepts on load.
			writer.WriteLine(TabString("ZeroCalibration", ZeroCalibration.ToString))
			' The note after the value is ignored on load, because Val stops at the first space.
			writer.WriteLine(TabString("MeterSamplesMillisec", MeterSamplesMillisec.ToString) & " (10/20/50/100)")

		Catch
		End Try
		' Close sits in its own Try so it is still attempted after a failed write; if CreateText
		' failed, writer is Nothing and the error is swallowed.
		Try
			writer.Close()
		Catch
		End Try
	End Sub

	Friend Sub Load_INI()
		' Any failing assignment, such as an out-of-range SplitterDistance, is skipped and reading
		' continues with the next statement.
		On Error Resume Next

		Dim appPath As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
		If My.Computer.FileSystem.FileExists(appPath) Then
			Dim s As String
			Dim Reader As StreamReader = File.OpenText(appPath)
			Do Until Reader.EndOfStream
				s = Reader.ReadLine

				Select Case ExtractParamName(s)

					' Form1
					Case "Form1_Top" : Form1.Top = CInt(Val(s))
					Case "Form1_Left" : Form1.Left = CInt(Val(s))
					Case "Form1_Width" : Form1.Width = CInt(Val(s))
					Case "Form1_Height" : Form1.Height = CInt(Val(s))
					' Position and size are applied before the window state only because they come
					' earlier in the file that Save_INI writes.
					Case "Form1_WindowState" : Form1.WindowState = CType(CInt(Val(s)), FormWindowState)
					Case "SplitterDistance" : Form1.SplitContainer1.SplitterDistance = CInt(Val(s))

					' Audio InOut
					Case "SelectedAudioIn" : Form1.SelectedAudioIn = Val_Int(s)
					Case "SelectedAudioOut" : Form1.SelectedAudioOut = Val_Int(s)

					' Controls
					Case "Calibration" : Form1.txt_Calibration.Text = s
					' Only the exact text "True" checks the box; any other value, including an
					' empty one, unchecks it.
					Case "RoundDisplayFreq" : Form1.chk_RoundDisplayFreq.Checked = (s = "True")
					Case "GroupBox1_Height" : Form1.GroupBox1.Height = Val_Int(s)
					Case "GroupBox2_Height" : Form1.GroupBox2.Height = Val_Int(s)
					Case "GroupBox3_Height" : Form1.GroupBox3.Height = Val_Int(s)
					Case "GroupBox4_Height" : Form1.GroupBox4.Height = Val_Int(s)
					Case "GroupBox5_Height" : Form1.GroupBox5.Height = Val_Int(s)
					Case "GroupBox6_Height" : Form1.GroupBox6.Height = Val_Int(s)

					Case "BandsCount" : Form1.txt_BandsCount.Text = s
					Case "SpecMaxDb" : Form1.txt_SpecMaxDb.Text = s
					Case "SpecMinDb" : Form1.txt_SpecMinDb.Text = s
					Case "SpecSpeed" : Form1.txt_SpecSpeed.Text = s
					Case "SpecLog" : Form1.chk_SpecLog.Checked = (s = "True")
					Case "Spec_Window" : Form1.cmb_Spec_Window.Text = s
					Case "Spec_Samples" : Form1.cmb_Samples.Text = s
					Case "Site" : Form1.txt_Site.Text = s
					Case "FirstSlot" : Form1.txt_FirstSlot.Text = s
					Case "WriteToFile" : Form1.chk_WriteToFile.Checked = (s = "True")

					' Calibrator
					Case "CalibOutputDB" : Form1.txt_CalibOutputDB.Text = s
					Case "CalibEnableOut" : Form1.chk_CalibEnableOut.Checked = (s = "True")
					Case "CalibSelectedBand" : CalibSelectedBand = Val_Int(s)

					' Special controls (without user interface)
					Case "ZeroCalibration" : ZeroCalibration = CSng(Val_Double(s))
					Case "MeterSamplesMillisec" : MeterSamplesMillisec = CInt(Val(s))

				End Select

			Loop
			Reader.Close()

		End If

		' The form is clamped even when no file exists, so a default position that lands
		' off-screen is corrected too.
		LimitFormPosition(Form1)
	End Sub


End Module
