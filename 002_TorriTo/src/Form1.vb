' Builds the main window: it restores saved settings on load, saves them on close, lets the user
' fold and unfold its six panels, and fills its drop-down lists on demand. Load first records each
' panel's designed height, fills the spectrum lists so restored indexes have items to select, then
' calls Load_INI. The shared EventsAreEnabled flag stays off during this setup and while any list
' is refilled, so the selection handlers ignore changes the code makes itself.
Imports TorriTo.My.Resources
Imports System.Resources
Imports System.Threading.Thread
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math
Imports System.Net.Mail
Imports Microsoft.Win32


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Form1"

    Dim SpectrumWindowType As FHT.WindowTypes

    ''' <summary>
    ''' Device indexes chosen by the user; each refill of a device list reselects this index.
    ''' </summary>
    Friend SelectedAudioIn As Integer = 0
    Friend SelectedAudioOut As Integer = 0

    ' Posizioni originali dei pannelli
    Dim PanelHeight(6) As Integer

    ''' <summary>
    ''' Its Password is compared with RequestedPassword both at load and when the folded calibrator
    ''' is clicked.
    ''' </summary>
    Dim PDB As New PasswordDialogBox
    Dim RequestedPassword As String = "#####################"

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = AppTitleAndVersion()
        ' Designed heights, before Load_INI may give the panels the folded ones
        For i As Integer = 1 To 6
            ' Slot 0 is unused; slots 1 to 6 follow the digit in each GroupBox name. Find searches
            ' nested controls, and indexing (0) throws if a panel is absent.
            PanelHeight(i) = Controls.Find("GroupBox" & i, True)(0).Height
        Next
        ' Spec_Window and Spec_Samples can be restored only into a filled list
        cmb_Spec_Window_DropDown(Nothing, Nothing)
        cmb_Samples_DropDown(Nothing, Nothing)
        Load_INI()
        ' The calibrator opens only behind its password
        If PDB.Password <> RequestedPassword Then GroupBox2.Height = FoldedPanelHeight
        ' Turned on only now, so selections restored by Load_INI do not reach the handlers.
        EventsAreEnabled = True
        ' The window becomes fully visible only once layout and settings are in place.
        Me.Opacity = 1
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every closing attempt.
        Save_INI()
    End Sub

#End Region

#Region "Panels"

    ' A click on a panel folds it to its caption, or unfolds it to the height it had when the form
    ' loaded. The calibrator unfolds only after the right password.
    Private Sub GroupBoxes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox1.Click, GroupBox2.Click, GroupBox3.Click, GroupBox4.Click, GroupBox5.Click, GroupBox6.Click
        Dim g As GroupBox = CType(sender, GroupBox)
        ' Only unfolding the calibrator asks for the password; folding it never does.
        If g Is GroupBox2 AndAlso IsFolded(g) AndAlso PDB.Password <> RequestedPassword Then
            PDB.OpenDialog(Me)
        Else
            ' Substring(8) drops the eight letters of "GroupBox", so "GroupBox3" gives "3" and
            ' restores PanelHeight(3).
            FoldOrUnfold(g, PanelHeight(CInt(g.Name.Substring(8))))
        End If
    End Sub

    Private Sub GroupBoxSplit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox_Bands.Click, GroupBox_Spectrum.Click
        ' Either of the two spectrum panels is handed to GiveSplitTo along with SplitContainer1.
        GiveSplitTo(SplitContainer1, CType(sender, Control))
    End Sub

#End Region

#Region "Lists"

    ' Fills a list keeping the given item selected; the selection events are held meanwhile
    Private Sub FillList(ByVal cmb As ComboBox, ByVal items() As String, ByVal selected As Integer)
        ' The previous state is restored afterwards rather than forced on, so refills made during
        ' Form1_Load keep events off.
        Dim enabled As Boolean = EventsAreEnabled
        EventsAreEnabled = False
        cmb.Items.Clear()
        cmb.Items.AddRange(items)
        ' An index past the new list, such as a saved device 3 when only two are found, leaves
        ' nothing selected; -1 from an empty list also just clears the selection.
        If selected < cmb.Items.Count Then cmb.SelectedIndex = selected
        EventsAreEnabled = enabled
    End Sub

    Private Sub cmb_AudioInDevices_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_AudioInDevices.DropDown
        ' The devices are enumerated again each time the list opens.
        FillList(cmb_AudioInDevices, AudioInDevices(), SelectedAudioIn)
    End Sub

    Private Sub cmb_AudioOutDevices_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_AudioOutDevices.DropDown
        FillList(cmb_AudioOutDevices, AudioOutDevices(), SelectedAudioOut)
    End Sub

    Private Sub cmb_AudioInDevices_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_AudioInDevices.SelectedIndexChanged
        ' Changes made inside FillList are ignored here.
        If EventsAreEnabled Then SelectedAudioIn = cmb_AudioInDevices.SelectedIndex
    End Sub

    Private Sub cmb_AudioOutDevices_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_AudioOutDevices.SelectedIndexChanged
        If EventsAreEnabled Then SelectedAudioOut = cmb_AudioOutDevices.SelectedIndex
    End Sub

    Private Sub cmb_Spec_Window_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_Spec_Window.DropDown
        ' The names come in order of their enum values, so a stored index maps to the value at
        ' that position.
        FillList(cmb_Spec_Window, [Enum].GetNames(GetType(FHT.WindowTypes)), cmb_Spec_Window.SelectedIndex)
    End Sub

    Private Sub cmb_Samples_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_Samples.DropDown
        ' Index 0 to 3 picks 8192 to 65536 samples, each double the last.
        FillList(cmb_Samples, New String() {"8192", "16384", "32768", "65536"}, cmb_Samples.SelectedIndex)
    End Sub


#End Region

#Region "Player"

    ' player encapsulation-------------------
    Dim wp1 As New WavePlayer


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Calibrator controls, declared WithEvents so handlers can attach through Handles clauses.
    ''' </summary>
    Friend WithEvents chk_CalibEnableOut As Global.TorriTo.MyButton
    Friend WithEvents txt_CalibFrequency As Global.TorriTo.MyTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txt_CalibMic As Global.TorriTo.MyTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txt_CalibOut As Global.TorriTo.MyTextBox
    Friend WithEvents btn_EditCalibrations As Global.TorriTo.MyButton
    Friend WithEvents Chk_ShowMinMaxFreq As System.Windows.Forms.CheckBox

End Class
