' Declares the controls and shared state of the MainDisp form. This includes designer-created
' labels, buttons, group boxes, dialogs, a print component and a chart timer. It also holds public
' label and bar-graph arrays, grid column index constants, two tab page managers and a few private
' flags. As a partial class these declarations merge with the rest of MainDisp when compiled, so
' every member is visible to all of the form's code. None of the arrays here is given bounds, so
' each stays Nothing until code elsewhere in the class sizes it.
Imports BarGraphLibrary
Imports System.ComponentModel       'コンポーネントモデル

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, each control field lets methods declared with Handles on it receive its
    ''' events, and assigning a new instance to the field moves those handlers to that instance.
    ''' </summary>
    Friend WithEvents LblXS5 As System.Windows.Forms.Label
    Friend WithEvents LblXS4 As System.Windows.Forms.Label
    Friend WithEvents LblXS3 As System.Windows.Forms.Label
    Friend WithEvents LblXS2 As System.Windows.Forms.Label
    Friend WithEvents LblXS1 As System.Windows.Forms.Label
    Friend WithEvents LblYS1 As System.Windows.Forms.Label
    Friend WithEvents LblYS2 As System.Windows.Forms.Label
    Friend WithEvents LblTanei As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents LblMV21 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV2_2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV2_3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV2_4 As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintForm comes from the Visual Basic Power Packs printing library, which prints an image of
    ''' the form's client area.
    ''' </summary>
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents Lbl_CH1CT1_1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CH1CT2_2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CH1CT2_1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CH1CT1_2 As System.Windows.Forms.Label
    Friend WithEvents LblCH1PV1 As System.Windows.Forms.Label
    Friend WithEvents LblCH1SV1 As System.Windows.Forms.Label
    Friend WithEvents LblMV1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV1_4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV1_3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_MV1_2 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these labels
    ''' and graphs directly without Invoke.
    ''' </summary>
    Friend WithEvents TimerChart As System.Windows.Forms.Timer
    Friend WithEvents GroupChart2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cmd_Color7 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Color6 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Color5 As System.Windows.Forms.Button
    Friend WithEvents GrbMainCH1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrbMainCH2 As System.Windows.Forms.GroupBox
    Friend WithEvents LblCH2PV1 As System.Windows.Forms.Label
    Friend WithEvents LblCH2PV As System.Windows.Forms.Label
    Friend WithEvents LblCH2SV As System.Windows.Forms.Label
    Friend WithEvents LblTani2 As System.Windows.Forms.Label
    Friend WithEvents LblCH2SV1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_DOWN2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_UP2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_AT1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    ''' <summary>
    ''' Declared without bounds, these arrays are Nothing until ReDim'd, and indexing one earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Public LblSets() As Label               'ラベル
    Public Lbls() As Label
    Public LblTs() As Label
    ''' <summary>
    ''' BarGraph and BarGraph2 come from the imported BarGraphLibrary namespace.
    ''' </summary>
    Public BGraph() As BarGraph
    Public BGraph2() As BarGraph2
    ''' <summary>
    ''' As a field rather than a local, its value persists between calls and is shared by every
    ''' method of the form that uses it.
    ''' </summary>
    Private i As Integer

    '// Number of Grid Column

    Public Const CNO As Integer = 0
    ''' <summary>
    ''' The indexes run consecutively from 0 to 15, so a grid addressed with them needs at least 16
    ''' columns, and changing one value shifts every lookup made through that name.
    ''' </summary>
    Public Const BLOCK As Integer = 1
    Public Const PV As Integer = 2
    Public Const SV As Integer = 3
    Public Const OUT1 As Integer = 4
    Public Const OUT2 As Integer = 5
    Public Const AT As Integer = 6
    Public Const HB1 As Integer = 7
    Public Const HB2 As Integer = 8
    ''' <summary>
    ''' ALM through ALM4 are adjacent (9 to 12), so a loop from ALM To ALM4 visits all four; for
    ''' example ALM + 2 gives 11, which equals ALM3.
    ''' </summary>
    Public Const ALM As Integer = 9
    Public Const ALM2 As Integer = 10
    Public Const ALM3 As Integer = 11
    Public Const ALM4 As Integer = 12
    Public Const xLOOP As Integer = 13
    Public Const UP As Integer = 14
    Public Const DOWN As Integer = 15
    ''' <summary>
    ''' Short elements hold widths up to 32767, and both arrays must be allocated before their
    ''' widths can be stored or read.
    ''' </summary>
    Public GRIDWIDTH1() As Short
    Public GRIDWIDTH2() As Short

    ''' <summary>
    ''' Both managers are Nothing until assigned, so any call through them must come after they are
    ''' created.
    ''' </summary>
    Private ManagerTab3 As TabPageManager
    Private ManagerTab2 As TabPageManager


    Private tabNo2 As Integer
    ''' <summary>
    ''' Boolean fields start as False and tabNo2 starts at 0 when the form is constructed, so both
    ''' flags begin cleared.
    ''' </summary>
    Private TraceBtnflg As Boolean
    Private LogBtnflg As Boolean

End Class
