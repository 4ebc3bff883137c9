Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading
Imports System.Windows.Forms.ListView
Imports CRAXDDRT

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCrAnalyzer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls with Handles clauses. Each field is
    ''' Nothing until it is assigned, which is why the constructor calls InitializeComponent before
    ''' anything else.
    ''' </summary>
    Friend WithEvents tsmAnalyze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCredit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCopySelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' CrCode and VbCode are ListView column headers. The order of the columns in the list's
    ''' Columns collection decides which subitem index each one shows, not the order of these
    ''' fields.
    ''' </summary>
    Friend WithEvents CrCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents VbCode As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' pnlWait and the eight labels lblWait0 to lblWait7 are separate fields. Hiding or showing the
    ''' panel affects only the controls that have actually been placed inside it.
    ''' </summary>
    Friend WithEvents pnlWait As System.Windows.Forms.Panel
    Friend WithEvents lblWait4 As System.Windows.Forms.Label
    Friend WithEvents lblWait5 As System.Windows.Forms.Label
    Friend WithEvents lblWait6 As System.Windows.Forms.Label
    Friend WithEvents lblWait3 As System.Windows.Forms.Label
    Friend WithEvents lblWait7 As System.Windows.Forms.Label
    Friend WithEvents lblWait2 As System.Windows.Forms.Label
    Friend WithEvents lblWait1 As System.Windows.Forms.Label
    Friend WithEvents lblWait0 As System.Windows.Forms.Label
    Friend WithEvents lblAnalyze As System.Windows.Forms.Label

#Region "【変数定義】"
    ''' <summary>
    ''' Because the text starts with a space, it can be appended straight after other text without
    ''' adding a separator.
    ''' </summary>
    Private Const CST_Version As String = " Version 1.0" '表示するバージョン

    ''' <summary>
    ''' A Boolean field starts as False, so no cancel is pending when the form is created. Once set,
    ''' it stays set until code clears it again.
    ''' </summary>
    Private m_blnCancel As Boolean
    ''' <summary>
    ''' Starts False, so any handler that checks this flag does nothing until code turns it on.
    ''' </summary>
    Private m_blnEventEnabled As Boolean = False
    ''' <summary>
    ''' A single dialog instance is created with the form and reused. Properties such as FileName
    ''' keep their last values between calls to ShowDialog.
    ''' </summary>
    Private m_ofd As New OpenFileDialog
    ''' <summary>
    ''' Nothing until a connection form is created and assigned, so code must check it before use.
    ''' </summary>
    Private m_FrmCrConnect As FrmCrConnect
    ''' <summary>
    ''' The four connection strings start as String.Empty rather than Nothing. They can be compared
    ''' or concatenated before any connection details have been entered.
    ''' </summary>
    Private m_strSvrName As String = String.Empty
    Private m_strDbName As String = String.Empty
    Private m_strUsrName As String = String.Empty
    Private m_strPassword As String = String.Empty
    ''' <summary>
    ''' Nothing until a viewer form is created and assigned. Like m_FrmCrConnect, it must be checked
    ''' before use.
    ''' </summary>
    Private m_FrmCrViewer As FrmCrViewerAna
    ''' <summary>
    ''' The &amp; operator converts each integer to its decimal digits before joining them. The
    ''' field therefore holds a 14-digit string, not seven characters. The underscore only continues
    ''' the expression onto the next line.
    ''' </summary>
    Private m_ChekString As String = 69 & 88 & 65 & 77 & _
                                80 & 76 & 69

    ''' <summary>
    ''' A new PrintDocument starts with PrinterSettings pointing at the system default printer.
    ''' Reading those settings gives the default printer without showing a print dialog.
    ''' </summary>
    Private m_defPrt As New PrintDocument  '【既定のプリンター】

    ''' <summary>
    ''' The delegate is bound to MyClock when the form object is created, so it already exists when
    ''' m_timer is constructed. System.Threading.Timer calls it on a thread-pool thread, not the UI
    ''' thread. Any change it makes to controls must be marshalled with Invoke or BeginInvoke.
    ''' </summary>
    Private m_timerDelegate As New TimerCallback(AddressOf MyClock) ' 1 秒ごとにメソッドを実行するためのデリゲートを作成します
    ''' <summary>
    ''' Only declared here, so it stays Nothing until it is constructed with the delegate. It must
    ''' stay referenced from this field, because an unreferenced Threading.Timer can be
    ''' garbage-collected and stop firing.
    ''' </summary>
    Private m_timer As System.Threading.Timer ' タイマーを宣言します

    ''' <summary>
    ''' Both lists start empty. Colors and sizes live in separate lists, so an index in one matches
    ''' the same index in the other only if they are filled together.
    ''' </summary>
    Private m_lstColors As New List(Of Drawing.Color)
    Private m_lstSizes As New List(Of Integer)

    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned. Indexing it before
    ''' that throws NullReferenceException.
    ''' </summary>
    Private m_lblWaits As Label() '待機中の表示を行う

    ''' <summary>
    ''' Like m_lblWaits, this is Nothing until an array is assigned. Decimal elements keep added
    ''' counts exact, with no floating-point rounding.
    ''' </summary>
    Private m_dcmColCnt As Decimal() '列の件数

#End Region

#Region "【初期化】"

    ''' <summary>書式変更判定(セクション)の用型変数</summary>
    Private m_objFormulaSec As Object(,) = New Object(,) _
    {{"SectionAreaCssClassConditionFormulaType                  ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeCssClass}, _
     {"SectionAreaEnableSuppressConditionFormulaType            ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableSuppress}, _
     {"SectionAreaEnableHideForDrillDownConditionFormulaType    ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableHideForDrillDown}, _
     {"SectionAreaEnablePrintAtBottomOfPageConditionFormulaType ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnablePrintAtBottomOfPage}, _
     {"SectionAreaEnableNewPageBeforeConditionFormulaType       ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableNewPageBefore}, _
     {"SectionAreaEnableNewPageAfterConditionFormulaType        ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableNewPageAfter}, _
     {"SectionAreaEnableResetPageNumberAfterConditionFormulaType", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableResetPageNumberAfter}, _
     {"SectionAreaEnableKeepTogetherConditionFormulaType        ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableKeepTogether}, _
     {"SectionAreaEnableSuppressIfBlankConditionFormulaType     ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableSuppressIfBlank}, _
     {"SectionAreaEnableUnderlaySectionConditionFormulaType     ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeEnableUnderlaySection}, _
     {"SectionAreaShowAreaConditionFormulaType                  ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeShowArea}, _
     {"SectionAreaBackgroundColorConditionFormulaType           ", CRSectionAreaFormatConditionFormulaType.crSectionAreaFormatConditionFormulaTypeBackgroundColor}}

    ''' <summary>書式変更判定(共通)の用型変数</summary>
    Private m_objFormulaCmn As Object(,) = New Object(,) _
    {{"CssClassConditionFormulaType                             ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeCssClass}, _
     {"EnableSuppressConditionFormulaType                       ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeEnableSuppress}, _
     {"HorizontalAlignmentConditionFormulaType                  ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeHorizontalAlignment}, _
     {"EnableKeepTogetherConditionFormulaType                   ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeEnableKeepTogether}, _
     {"EnableCloseAtPageBreakConditionFormulaType               ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeEnableCloseAtPageBreak}, _
     {"EnableCanGrowConditionFormulaType                        ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeEnableCanGrow}, _
     {"ToolTipTextConditionFormulaType                          ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeToolTipText}, _
     {"RotationConditionFormulaType                             ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeRotation}, _
     {"SuppressIfDuplicatedConditionFormulaType                 ", CRCommonFieldFormatConditionFormulaType.crCommonFieldFormatConditionFormulaTypeSuppressIfDuplicated}, _
     {"UseSystemDefaultConditionFormulaType                     ", CRCommonFieldFormatConditionFormulaType.crCommonFieldFormatConditionFormulaTypeUseSystemDefault}}

    ''' <summary>書式変更判定(罫線)の用型変数</summary>
    Private m_objFormulaBdr As Object(,) = New Object(,) _
    {{"LeftLineStyleConditionFormulaType                        ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeLeftLineStyle}, _
     {"TopLineStyleConditionFormulaType                         ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeTopLineStyle}, _
     {"RightLineStyleConditionFormulaType                       ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeRightLineStyle}, _
     {"BottomLineStyleConditionFormulaType                      ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeBottomLineStyle}, _
     {"TightHorizontalConditionFormulaType                      ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeTightHorizontal}, _
     {"HasDropShadowConditionFormulaType                        ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeHasDropShadow}, _
     {"BorderColorConditionFormulaType                          ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeBorderColor}, _
     {"BackgroundColorConditionFormulaType                      ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeBackgroundColor}, _
     {"TightVerticalConditionFormulaType                        ", CRBorderConditionFormulaType.crBorderConditionFormulaTypeTightVertical}}

    ''' <summary>書式変更判定(日付)の用型変数</summary>
    Private m_objFormulaYmd As Object(,) = New Object(,) _
    {{"WindowsDefaultTypeConditionFormulaType                   ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeWindowsDefaultType}, _
     {"CalendarTypeConditionFormulaType                         ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeCalendarType}, _
     {"MonthFormatConditionFormulaType                          ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeMonthFormat}, _
     {"DayFormatConditionFormulaType                            ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDayFormat}, _
     {"YearFormatConditionFormulaType                           ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeYearFormat}, _
     {"EraTypeConditionFormulaType                              ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeEraType}, _
     {"DateOrderConditionFormulaType                            ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDateOrder}, _
     {"DayOfWeekTypeConditionFormulaType                        ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDayOfWeekType}, _
     {"DayOfWeekSeparatorConditionFormulaType                   ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDayOfWeekSeparator}, _
     {"DayOfWeekEnclosureConditionFormulaType                   ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDayOfWeekEnclosure}, _
     {"DayOfWeekPositionConditionFormulaType                    ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDayOfWeekPosition}, _
     {"DatePrefixSeparatorConditionFormulaType                  ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDatePrefixSeparator}, _
     {"DateFirstSeparatorConditionFormulaType                   ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDateFirstSeparator}, _
     {"DateSecondSeparatorConditionFormulaType                  ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDateSecondSeparator}, _
     {"DateSuffixSeparatorConditionFormulaType                  ", CRDateFieldFormatConditionFormulaType.crDateFieldFormatConditionFormulaTypeDateSuffixSeparator}}

    ''' <summary>書式変更判定(時間)の用型変数</summary>
    Private m_objFormulaTme As Object(,) = New Object(,) _
    {{"AMPMFormatConditionFormulaType                           ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeAMPMFormat}, _
     {"AMStringConditionFormulaType                             ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeAMString}, _
     {"HourFormatConditionFormulaType                           ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeHourFormat}, _
     {"HourMinuteSeparatorConditionFormulaType                  ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeHourMinuteSeparator}, _
     {"MinuteFormatConditionFormulaType                         ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeMinuteFormat}, _
     {"MinuteSecondSeparatorConditionFormulaType                ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeMinuteSecondSeparator}, _
     {"PMStringConditionFormulaType                             ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypePMString}, _
     {"SecondFormatConditionFormulaType                         ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeSecondFormat}, _
     {"TimeBaseConditionFormulaType                             ", CRTimeFieldFormatConditionFormulaType.crTimeFieldFormatConditionFormulaTypeTimeBase}}

    ''' <summary>書式変更判定(数値)の用型変数</summary>
    Private m_objFormulaNum As Object(,) = New Object(,) _
    {{"CurrencySymbolFormatConditionFormulaType                 ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeCurrencySymbolFormat}, _
     {"HasOneSymbolPerPageConditionFormulaType                  ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeHasOneSymbolPerPage}, _
     {"CurrencyPositionConditionFormulaType                     ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeCurrencyPosition}, _
     {"CurrencySymbolConditionFormulaType                       ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeCurrencySymbol}, _
     {"EnableSuppressIfZeroConditionFormulaType                 ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeEnableSuppressIfZero}, _
     {"DecimalSymbolConditionFormulaType                        ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeDecimalSymbol}, _
     {"NDecimalPlacesConditionFormulaType                       ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeNDecimalPlaces}, _
     {"ThousandsSeparatorConditionFormulaType                   ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeThousandsSeparator}, _
     {"RoundingFormatConditionFormulaType                       ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeRoundingFormat}, _
     {"ThousandSymbolConditionFormulaType                       ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeThousandSymbol}, _
     {"NegativeFormatConditionFormulaType                       ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeNegativeFormat}, _
     {"EnableUseLeadZeroConditionFormulaType                    ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeEnableUseLeadZero}, _
     {"DisplayReverseSignConditionFormulaType                   ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeDisplayReverseSign}, _
     {"AllowFieldClippingConditionFormulaType                   ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeAllowFieldClipping}, _
     {"ZeroValueStringConditionFormulaType                      ", CRNumericFieldFormatConditionFormulaType.crNumericFieldFormatConditionFormulaTypeZeroValueString}}

    ''' <summary>書式変更判定(文字)の用型変数</summary>
    Private m_objFormulaFnt As Object(,) = New Object(,) _
    {{"FontConditionFormulaType                                 ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeFont}, _
     {"FontStyleConditionFormulaType                            ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeFontStyle}, _
     {"FontSizeConditionFormulaType                             ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeFontSize}, _
     {"ColorConditionFormulaType                                ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeColor}, _
     {"FontStrikeOutConditionFormulaType                        ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeFontStrikeOut}, _
     {"FontUnderLineConditionFormulaType                        ", CRFontColorConditionFormulaType.crFontColorConditionFormulaTypeFontUnderLine}}

    ''' <summary>書式変更判定(インタープリテーション)の用型変数</summary>
    Private m_objFormulaInd As Object(,) = New Object(,) _
    {{"TextInterpretationConditionFormulaType                   ", CRStringFieldConditionFormulaType.crStringFieldConditionFormulaTypeTextInterpretation}}

    ''' <summary>書式変更判定(ハイパーリンク)の用型変数</summary>
    Private m_objFormulaLnk As Object(,) = New Object(,) _
    {{"HyperLinkConditionFormulaType                            ", CRObjectFormatConditionFormulaType.crObjectFormatConditionFormulaTypeHyperLink}}

    ''' <summary>
    ''' New on this COM class creates the CRAXDDRT Application as soon as the form object is
    ''' created. The library must be registered on the machine, or constructing the form fails
    ''' before any control exists.
    ''' </summary>
    Private m_CRApp As New CRAXDDRT.Application

#End Region

    ''' <summary>
    ''' Every field initializer above runs before InitializeComponent, including the COM
    ''' Application, the PrintDocument and the timer delegate. None of them can rely on any control
    ''' existing yet.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' components throws.
        Try
            ' disposing is False when Dispose is reached from the finalizer, and then other
            ' managed objects may already be gone, so only the base cleanup runs. components is
            ' Nothing when no designer component was ever added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on every path, releasing the window handle and the child controls that the form
            ' owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
