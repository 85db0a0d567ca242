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

    ''' <summary>
    ''' Until it is set, this holds the enum's zero member.
    ''' </summary>
    Dim SpectrumWindowType As FHT.WindowTypes

    ''' <summary>
    ''' Device indexes start at 0, so both selections default to the first listed device until
    ''' another is chosen.
    ''' </summary>
    Friend SelectedAudioIn As Integer = 0
    Friend SelectedAudioOut As Integer = 0

    ' Posizioni originali dei pannelli
    Dim PanelHeight(6) As Integer

    ''' <summary>
    ''' The password dialog is created once, together with the form.
    ''' </summary>
    Dim PDB As New PasswordDialogBox
    Dim RequestedPassword As String = "#####################"

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = AppTitleAndVersion()
        ' Designed heights, before Load_INI may give the panels the folded ones
        For i As Integer = 1 To 6
            PanelHeight(i) = Controls.Find("GroupBox" & i, True)(0).Height
        Next
        Load_INI()
        EventsAreEnabled = True
        Me.Opacity = 1
    End Sub


#End Region

#Region "Player"

    ' player encapsulation-------------------
    Dim wp1 As New WavePlayer


#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control declared below is
    ''' Nothing until it creates and wires them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose; during finalization they may
            ' already be finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form releases its window handle even if disposing the
            ' component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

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
