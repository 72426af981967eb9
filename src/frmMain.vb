Imports System.IO

Namespace TordaNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Top menu bar for the form. Every item declared here is WithEvents, so any method in this
    ''' partial class with a matching Handles clause is wired to its events automatically, and
    ''' replacing an item instance rewires those handlers.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRamping As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCreateRamp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Context menu for the meters. Many of its items have a main-menu twin with a parallel name,
    ''' such as cmsStartRamp and mnuStartRamp or cmsStartLogging and mnuStartLogging. When changing
    ''' one action, check its twin as well.
    ''' </summary>
    Friend WithEvents cmsMeters As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsEnterSetpoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsEditParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsNameMeter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramRampToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsCreatRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsStartRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsCancelRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsPauseRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStopLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStartRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCancelRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPauseRamp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsStartLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsStopLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSystemMessage As System.Windows.Forms.Label
    Friend WithEvents mnuTordaNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAdvanceRampStep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdvanceRampStep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsResetAlarm As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Holds two pages: tabDigitalMeter for the live readings and tabGraphing for the charts.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDigitalMeter As System.Windows.Forms.TabPage
    Friend WithEvents tabGraphing As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Chart1's scale settings come from the txbChart1 fields below: update, Ymax, Ymin and
    ''' XLength. They are text boxes, so each value arrives as text typed by the user and must be
    ''' parsed before it can be used as a number.
    ''' </summary>
    Friend WithEvents Chart1 As Dundas.Charting.WinControl.Chart
    Friend WithEvents pnlChartScale As System.Windows.Forms.Panel
    Friend WithEvents txbChart1Update As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txbChart1Ymax As System.Windows.Forms.TextBox
    Friend WithEvents txbChart1Ymin As System.Windows.Forms.TextBox
    Friend WithEvents txbChart1XLength As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ckbAutoScale As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckBox1 to CheckBox12 are twelve boxes. That matches CheckBoxArray(11) further down, which
    ''' has slots 0 to 11, twelve in all.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuEnterComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsEnterComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxChartMeters As System.Windows.Forms.GroupBox
    Friend WithEvents gbxLoggingComment As System.Windows.Forms.GroupBox
    Friend WithEvents txbLogComment As System.Windows.Forms.TextBox
    Friend WithEvents btnAddComment As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlFrontChartScale As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txbChart2Update As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txbChart2Ymax As System.Windows.Forms.TextBox
    Friend WithEvents txbChart2Ymin As System.Windows.Forms.TextBox
    Friend WithEvents txbChart2XLength As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbxChart2Autoscale As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents gbxFrontChartMeters As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CheckBox31 to CheckBox36 are six more boxes. Their numbering is separate from the twelve
    ''' above.
    ''' </summary>
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox32 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox34 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox35 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox36 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Chart2 has its own scale fields, the txbChart2 fields. Its autoscale box is named
    ''' cbxChart2Autoscale, not with the ckb prefix that Chart1's ckbAutoScale uses, so search for
    ''' both prefixes.
    ''' </summary>
    Friend WithEvents Chart2 As Dundas.Charting.WinControl.Chart
    Friend WithEvents mnuVerify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKEMIO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigureKEMIO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsKEMIO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuKEMIOfrm As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Manual output control. cmsOutput1 to cmsOutput6 each have a cmuOn and a cmuOff item with the
    ''' same number, giving six outputs with two states each.
    ''' </summary>
    Friend WithEvents ManuallyOperateOutputsNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsOutput6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOn6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuOff6 As System.Windows.Forms.ToolStripMenuItem

#Region "Variables"

    ''' <summary>
    ''' Built from the current user's Personal (Documents) folder plus a fixed subfolder path joined
    ''' with backslashes. It is ReadOnly and set when the form is constructed, so it cannot be
    ''' pointed elsewhere afterwards. Nothing here creates the folder.
    ''' </summary>
    Public ReadOnly DataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\J-GARLENOR Scientific\GARLENOR-Net\Data"

    '---Controllers
    Public ControllerArray(7) As DeviceDefinitions.Controller
    ''' <summary>
    ''' Starts at 0. ControllerArray(7) declares eight slots, indices 0 to 7, so only values in that
    ''' range are valid if this is used as an index into it.
    ''' </summary>
    Public NextArrayElement As Integer

    '---Timer
    Private WithEvents MyTimer As New System.Windows.Forms.Timer 'used for updating meters and scanning for erroneous inputs

    '---Logging
    Public LogInfo As LogStruct
    ''' <summary>
    ''' Private structure, kept separate from the public LogInfo, so other forms can reach the
    ''' logging settings but not this one.
    ''' </summary>
    Private GraphInfo As GraphStruct
    ''' <summary>
    ''' Holds Nothing until a writer is assigned. The Dispose method below only disposes components
    ''' and the base form, so whichever code opens this writer is responsible for closing it.
    ''' </summary>
    Private SW As StreamWriter

    '---Variable determining test mode (On) or normal running (Off)
    Public TestMode As Boolean
    ''' <summary>
    ''' Defaults to False, like TestMode, until some code sets it.
    ''' </summary>
    Public AllowProMode As Boolean

    '---Variable that holds the Checkboxes that specify which values to display in the graph
    Private CheckBoxArray(11) As CheckBox

    '---Collection used to interact with serial port
    Private SerialDelegateCollection As New Collection

#End Region 'Set Variables

    ''' <summary>
    ''' Fields with initializers, such as DataPath, MyTimer and SerialDelegateCollection, are set
    ''' before this body runs. InitializeComponent then creates the designer controls. Any code
    ''' added here that touches a control must come after that call, or the control is still
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched then. components is Nothing if the designer never created a
            ' container, so both checks are needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Lets the base Form release its window handle and child controls. It runs on every
            ' path, including after an exception from components.Dispose.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
