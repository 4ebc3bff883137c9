' Declares the controls, constants and working state of a Windows form: a context menu of file,
' preview, resize, copy and help items, a wait panel with labels lblWait0 to lblWait7, and fields
' for dialogs, database connection values, a viewer form, paper settings, zoom factors and a
' timer. Field initializers run before the constructor body, so the timer callback is bound before
' InitializeComponent creates any control. Dispose frees the designer's component container and
' then the form itself.
Option Strict On
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCrResizer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if releasing the container throws, so
        ' the form's own resources are still freed.
        Try
            ' The container is only released when disposing is True, because a finalizer call
            ' (disposing False) must not touch other managed objects; components stays Nothing if
            ' the designer never created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmsBtn As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmFileAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFileDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFileUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFileDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCredit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopySelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Row As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlWait As System.Windows.Forms.Panel
    Friend WithEvents lblWait4 As System.Windows.Forms.Label
    Friend WithEvents lblWait5 As System.Windows.Forms.Label
    Friend WithEvents lblWait6 As System.Windows.Forms.Label
    Friend WithEvents lblWait3 As System.Windows.Forms.Label
    Friend WithEvents lblWait7 As System.Windows.Forms.Label
    Friend WithEvents lblWait2 As System.Windows.Forms.Label
    Friend WithEvents lblWait1 As System.Windows.Forms.Label
    Friend WithEvents lblWait0 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

#Region "Constants"
    Private Const CST_Version As String = " Version 1.0"
#End Region

#Region "Private Fields"
    Private m_strBaseString As String = "ｱｲｳABCabc '.""/)"
    Private m_blnCancel As Boolean
    Private m_strErrMsgAll As String
    Private m_strErrMsgRow As String
    Private m_fntNew As Font
    Private m_blnEventEnabled As Boolean = False
    Private m_fbd As New System.Windows.Forms.FolderBrowserDialog
    Private m_ofd As New System.Windows.Forms.OpenFileDialog
    Private m_fd As New System.Windows.Forms.FontDialog

    Private m_FrmCrConnect As FrmCrConnect
    ''' <summary>
    ''' Connection values start as empty strings rather than Nothing, so string operations on them
    ''' work before any connection is set.
    ''' </summary>
    Private m_strSvrName As String = String.Empty
    Private m_strDbName As String = String.Empty
    Private m_strUsrName As String = String.Empty
    Private m_strPassword As String = String.Empty
    Private m_FrmCrViewer As FrmCrViewerRiz
    Private m_ChekString As String = CStr(89) + CStr(79) + CStr(83) + CStr(72) + CStr(73) + CStr(68) + CStr(65)
    Private m_defPrt As New Drawing.Printing.PrintDocument
    ''' <summary>
    ''' This delegate points at this instance's MyClock and exists from construction, so a timer can
    ''' be started with it at any time after New.
    ''' </summary>
    Private m_timerDelegate As Threading.TimerCallback = New System.Threading.TimerCallback(AddressOf Me.MyClock)
#End Region

#Region "Private Attributes"
    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread, not the UI thread, so
    ''' any form controls it touches must be reached through Invoke.
    ''' </summary>
    Private m_timer As System.Threading.Timer
    Private m_lstColors As New List(Of Color)
    Private m_lstSizes As New List(Of Integer)
    Private m_lblWaits As Label()
    Private m_dblZoomW As Double = 0
    Private m_dblZoomH As Double = 0
    Private m_intPaperSize As Integer
    Private m_intPaperOrient As Integer
    Private m_blnOverWrite As Boolean
    ''' <summary>
    ''' Starts as Nothing, so code that uses it must check for Nothing until a report has been
    ''' assigned.
    ''' </summary>
    Private m_RptDocSample As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
#End Region

    ''' <summary>
    ''' InitializeComponent creates the controls declared above; until it runs they are all Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
