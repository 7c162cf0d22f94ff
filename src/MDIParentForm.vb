' Declares the main window of a windowed app as a designer-generated partial class, together with
' the fields its event code shares. The constructor builds the controls, and Dispose releases the
' designer's component container before the base form cleans up. WithEvents fields hold the
' controls for the sweep, duty and symmetry, width, ARB and output settings, plus toolbar and menu
' items. Private fields keep the current waveform parameters, per-source unit multipliers, and
' text settings that start as Nothing.
Imports System.ComponentModel
Imports System.Security
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs InitializeComponent first, because WithEvents fields hold Nothing and their Handles
    ''' clauses stay inactive until a control is assigned to them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even when disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone. The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different control to any of these WithEvents fields unhooks the old control's
    ''' Handles handlers and hooks the new one's.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents SweepcobSource As System.Windows.Forms.ComboBox
    Friend WithEvents SweepcobStop As System.Windows.Forms.ComboBox
    Friend WithEvents SweepnumStop As System.Windows.Forms.NumericUpDown
    Friend WithEvents SweepcobStart As System.Windows.Forms.ComboBox
    Friend WithEvents SweepnumStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents SweepcobType As System.Windows.Forms.ComboBox
    Friend WithEvents SweepcobMarker As System.Windows.Forms.ComboBox
    Friend WithEvents SweepnumMarker As System.Windows.Forms.NumericUpDown
    Friend WithEvents SweepcobSWPTime As System.Windows.Forms.ComboBox
    Friend WithEvents SweepnumSWPTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents SweeprbMarker As System.Windows.Forms.RadioButton
    Friend WithEvents MODOFF As System.Windows.Forms.TabPage
    Friend WithEvents ch1LabDutySymm As System.Windows.Forms.Label
    Friend WithEvents ch1DutySymmNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents ch2LabDutySymm As System.Windows.Forms.Label
    Friend WithEvents ch2DutySymmNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents CH1cobWidth As System.Windows.Forms.ComboBox
    Friend WithEvents CH2cobWidth As System.Windows.Forms.ComboBox
    Friend WithEvents ARBToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ARBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OUTPToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ARB As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ARBcobRate As System.Windows.Forms.ComboBox
    Friend WithEvents ARBnumRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents ARBnumLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents ARBnumStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents buttOUTP As System.Windows.Forms.Button
    Friend WithEvents ARBcobFreq As System.Windows.Forms.ComboBox
    Friend WithEvents ARBnumFREQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents SendCommandsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private m_ChildFormNumber As Integer
    Private MP As MyCanvas

    ''' <summary>
    ''' Pts stays Nothing until an array is assigned, so reading its Length or an element before
    ''' then throws.
    ''' </summary>
    Private Pts() As Double
    Private Duty As Double = 50.0
    Private Symm As Double = 0.5
    Private Offset As Double = 0.25
    Private Vp As Double = 0.5
    ''' <summary>
    ''' VHi and VLo are Integers placed symmetrically: the midpoint is 0 and the span is 1000.
    ''' </summary>
    Private VHi As Integer = 500
    Private VLo As Integer = -500
    ''' <summary>
    ''' Unlike Duty and Symm above, these per-channel copies start at 0 because they have no
    ''' initializer.
    ''' </summary>
    Private ch1Duty As Double
    Private ch1Symm As Double
    Private ch2Duty As Double
    Private ch2Symm As Double
    Private IsSendOK As Boolean = False
    Private Channel As String = "Source1:"
    Private LastWaveform As String = "Sine"
    ''' <summary>
    ''' These strings start as Nothing. VB's &amp; operator treats Nothing as an empty string, but
    ''' calling a String method on one before assignment throws.
    ''' </summary>
    Private Waveform As String
    Private Freq As String
    Private Ampl As String
    Private DcOffset As String
    Private OUTPLoad As String
    Private OUTP As String
    Private AmplUnit As String
    ''' <summary>
    ''' Every multiplier starts at 1, so a value scaled before any unit is chosen passes through
    ''' unchanged. The frequency and width ones are Double: Single keeps about 7 significant digits,
    ''' whole numbers above 16777216 are not all exact, and 123456789 as Single is 123456792.
    ''' </summary>
    Private WidthUnit1 As Double = 1
    Private WidthUnit2 As Double = 1
    Private FreqUnit As Double = 1
    Private DevUnit As Double = 1
    Private ModFreqUnit As Double = 1
    ''' <summary>
    ''' A value already rounded to Single stays rounded when it is widened to Double. For example,
    ''' 0.1 stored as Single becomes about 0.100000001490116.
    ''' </summary>
    Private AmplUnitcount As Single = 1
    Private sweStartUnit As Double = 1
    Private sweStopUnit As Double = 1
    Private sweTimeUnit As Single = 1
    Private sweMarkUnit As Double = 1
    Private burPerUnit As Single = 1
    Private burDelUnit As Single = 1
    Private arbRateUnit As Single = 1
    Private arbFreqUnit As Double = 1
    'source2'
    Private FreqUnit2 As Double = 1
    Private AmplUnitcount2 As Single = 1
    Private strSour As String

    Private strShape As String
    Private strDepth As String
    Private strFreq As String
    'add for move window#0904'
    Public Const HTCAPTION As Integer = 2
End Class
