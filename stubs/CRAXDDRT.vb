' Stand-in, not the maker's code: the report designer runtime that FrmCrAnalyzer reads formulas
' through, working on the plain XML report format of README.md. The numbers of the condition
' formula enums are this stand-in's own: each enum has its own hundred, so a number names one
' formula type.
Imports CrystalDecisions.Shared

Namespace CRAXDDRT

    Public Enum CRObjectKind
        crFieldObject = 1
        crTextObject
        crLineObject
        crBoxObject
        crSubreportObject
        crOleObject
        crGraphObject
        crCrossTabObject
        crBlobFieldObject
        crMapObject
        crOlapGridObject
    End Enum

    Public Enum CRFormulaSyntax
        crCrystalSyntax = 0
        crBasicSyntax = 1
    End Enum

    Public Enum CRSectionAreaFormatConditionFormulaType
        crSectionAreaFormatConditionFormulaTypeCssClass = 100
        crSectionAreaFormatConditionFormulaTypeEnableSuppress
        crSectionAreaFormatConditionFormulaTypeEnableHideForDrillDown
        crSectionAreaFormatConditionFormulaTypeEnablePrintAtBottomOfPage
        crSectionAreaFormatConditionFormulaTypeEnableNewPageBefore
        crSectionAreaFormatConditionFormulaTypeEnableNewPageAfter
        crSectionAreaFormatConditionFormulaTypeEnableResetPageNumberAfter
        crSectionAreaFormatConditionFormulaTypeEnableKeepTogether
        crSectionAreaFormatConditionFormulaTypeEnableSuppressIfBlank
        crSectionAreaFormatConditionFormulaTypeEnableUnderlaySection
        crSectionAreaFormatConditionFormulaTypeShowArea
        crSectionAreaFormatConditionFormulaTypeBackgroundColor
    End Enum

    Public Enum CRObjectFormatConditionFormulaType
        crObjectFormatConditionFormulaTypeCssClass = 200
        crObjectFormatConditionFormulaTypeEnableSuppress
        crObjectFormatConditionFormulaTypeHorizontalAlignment
        crObjectFormatConditionFormulaTypeEnableKeepTogether
        crObjectFormatConditionFormulaTypeEnableCloseAtPageBreak
        crObjectFormatConditionFormulaTypeEnableCanGrow
        crObjectFormatConditionFormulaTypeToolTipText
        crObjectFormatConditionFormulaTypeRotation
        crObjectFormatConditionFormulaTypeHyperLink
    End Enum

    Public Enum CRCommonFieldFormatConditionFormulaType
        crCommonFieldFormatConditionFormulaTypeSuppressIfDuplicated = 300
        crCommonFieldFormatConditionFormulaTypeUseSystemDefault
    End Enum

    Public Enum CRBorderConditionFormulaType
        crBorderConditionFormulaTypeLeftLineStyle = 400
        crBorderConditionFormulaTypeTopLineStyle
        crBorderConditionFormulaTypeRightLineStyle
        crBorderConditionFormulaTypeBottomLineStyle
        crBorderConditionFormulaTypeTightHorizontal
        crBorderConditionFormulaTypeHasDropShadow
        crBorderConditionFormulaTypeBorderColor
        crBorderConditionFormulaTypeBackgroundColor
        crBorderConditionFormulaTypeTightVertical
    End Enum

    Public Enum CRDateFieldFormatConditionFormulaType
        crDateFieldFormatConditionFormulaTypeWindowsDefaultType = 500
        crDateFieldFormatConditionFormulaTypeCalendarType
        crDateFieldFormatConditionFormulaTypeMonthFormat
        crDateFieldFormatConditionFormulaTypeDayFormat
        crDateFieldFormatConditionFormulaTypeYearFormat
        crDateFieldFormatConditionFormulaTypeEraType
        crDateFieldFormatConditionFormulaTypeDateOrder
        crDateFieldFormatConditionFormulaTypeDayOfWeekType
        crDateFieldFormatConditionFormulaTypeDayOfWeekSeparator
        crDateFieldFormatConditionFormulaTypeDayOfWeekEnclosure
        crDateFieldFormatConditionFormulaTypeDayOfWeekPosition
        crDateFieldFormatConditionFormulaTypeDatePrefixSeparator
        crDateFieldFormatConditionFormulaTypeDateFirstSeparator
        crDateFieldFormatConditionFormulaTypeDateSecondSeparator
        crDateFieldFormatConditionFormulaTypeDateSuffixSeparator
    End Enum

    Public Enum CRTimeFieldFormatConditionFormulaType
        crTimeFieldFormatConditionFormulaTypeAMPMFormat = 600
        crTimeFieldFormatConditionFormulaTypeAMString
        crTimeFieldFormatConditionFormulaTypeHourFormat
        crTimeFieldFormatConditionFormulaTypeHourMinuteSeparator
        crTimeFieldFormatConditionFormulaTypeMinuteFormat
        crTimeFieldFormatConditionFormulaTypeMinuteSecondSeparator
        crTimeFieldFormatConditionFormulaTypePMString
        crTimeFieldFormatConditionFormulaTypeSecondFormat
        crTimeFieldFormatConditionFormulaTypeTimeBase
    End Enum

    Public Enum CRNumericFieldFormatConditionFormulaType
        crNumericFieldFormatConditionFormulaTypeCurrencySymbolFormat = 700
        crNumericFieldFormatConditionFormulaTypeHasOneSymbolPerPage
        crNumericFieldFormatConditionFormulaTypeCurrencyPosition
        crNumericFieldFormatConditionFormulaTypeCurrencySymbol
        crNumericFieldFormatConditionFormulaTypeEnableSuppressIfZero
        crNumericFieldFormatConditionFormulaTypeDecimalSymbol
        crNumericFieldFormatConditionFormulaTypeNDecimalPlaces
        crNumericFieldFormatConditionFormulaTypeThousandsSeparator
        crNumericFieldFormatConditionFormulaTypeRoundingFormat
        crNumericFieldFormatConditionFormulaTypeThousandSymbol
        crNumericFieldFormatConditionFormulaTypeNegativeFormat
        crNumericFieldFormatConditionFormulaTypeEnableUseLeadZero
        crNumericFieldFormatConditionFormulaTypeDisplayReverseSign
        crNumericFieldFormatConditionFormulaTypeAllowFieldClipping
        crNumericFieldFormatConditionFormulaTypeZeroValueString
    End Enum

    Public Enum CRFontColorConditionFormulaType
        crFontColorConditionFormulaTypeFont = 800
        crFontColorConditionFormulaTypeFontStyle
        crFontColorConditionFormulaTypeFontSize
        crFontColorConditionFormulaTypeColor
        crFontColorConditionFormulaTypeFontStrikeOut
        crFontColorConditionFormulaTypeFontUnderLine
    End Enum

    Public Enum CRStringFieldConditionFormulaType
        crStringFieldConditionFormulaTypeTextInterpretation = 900
    End Enum

    Public Class Application

        ''' <summary>
        ''' The openMethod argument is ignored and the file is read as this stub's XML report
        ''' format, whereas the real designer runtime opens a binary .rpt file and honours the open
        ''' method it is given.
        ''' </summary>
        Public Function OpenReport(ByVal filePath As String, Optional ByVal openMethod As Object = Nothing) As Report
            Return New Report(ReportFile.Load(filePath))
        End Function

        ''' <summary>Reports hold nothing open between calls, so the application can always close.</summary>
        Public Function CanClose() As Boolean
            Return True
        End Function
    End Class

    Public Class Report
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        Public ReadOnly Property Sections() As List(Of Section)
            Get
                Return m_el.Elements("Section").Select(Function(s) New Section(s)).ToList
            End Get
        End Property

        Public ReadOnly Property FormulaFields() As List(Of FormulaFieldDefinition)
            Get
                Return m_el.Elements("FormulaField").Select(Function(f) New FormulaFieldDefinition With {.Text = ReportFile.Formula(f)}).ToList
            End Get
        End Property

        Public ReadOnly Property GroupNameFields() As List(Of GroupNameFieldDefinition)
            Get
                Return m_el.Elements("GroupNameField").Select(Function(f) New GroupNameFieldDefinition With {.GroupNameConditionFormula = ReportFile.Formula(f)}).ToList
            End Get
        End Property

        Public ReadOnly Property SQLExpressionFields() As List(Of SQLExpressionFieldDefinition)
            Get
                Return m_el.Elements("SQLExpressionField").Select(Function(f) New SQLExpressionFieldDefinition With {.Text = ReportFile.Formula(f)}).ToList
            End Get
        End Property

        Public ReadOnly Property RecordSelectionFormula() As String
            Get
                Return ReportFile.Formula(m_el.Element("RecordSelectionFormula"))
            End Get
        End Property

        Public ReadOnly Property GroupSelectionFormula() As String
            Get
                Return ReportFile.Formula(m_el.Element("GroupSelectionFormula"))
            End Get
        End Property

        ''' <summary>The report's formula syntax; a subreport takes the main report's.</summary>
        Public ReadOnly Property LastGetFormulaSyntax() As CRFormulaSyntax
            Get
                ' This stub returns the syntax attribute of the nearest Report element, so the
                ' value never depends on which formula was read last, unlike the real runtime,
                ' which reports the syntax of the formula most recently fetched.
                Return ReportFile.EnumValue(Of CRFormulaSyntax)(m_el.AncestorsAndSelf("Report").First, "syntax")
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Public Property Text As String
    End Class

    Public Class GroupNameFieldDefinition
        Public Property GroupNameConditionFormula As String
    End Class

    Public Class SQLExpressionFieldDefinition
        Public Property Text As String
    End Class

    ''' <summary>The condition formula families, each with the engine kinds that have it.</summary>
    Friend Module ConditionFormulas

        Private ReadOnly m_families As Type() = { _
            GetType(CRObjectFormatConditionFormulaType), GetType(CRBorderConditionFormulaType), _
            GetType(CRFontColorConditionFormulaType), GetType(CRCommonFieldFormatConditionFormulaType), _
            GetType(CRDateFieldFormatConditionFormulaType), GetType(CRTimeFieldFormatConditionFormulaType), _
            GetType(CRNumericFieldFormatConditionFormulaType), GetType(CRStringFieldConditionFormulaType)}

        ''' <summary>
        ''' The formula of this type that the element holds, an empty string where it holds none;
        ''' a type the element's kind does not have throws.
        ''' </summary>
        Friend Function Read(ByVal el As XElement, ByVal formulaType As Integer) As String
            Dim family As Type
            Dim kind As ReportObjectKind = ReportFile.EnumValue(Of ReportObjectKind)(el, "kind")
            If el.Name.LocalName = "Section" Then
                family = GetType(CRSectionAreaFormatConditionFormulaType)
            ElseIf kind = ReportObjectKind.FieldObject Then
                family = m_families.FirstOrDefault(Function(t) [Enum].IsDefined(t, formulaType))
            ElseIf kind = ReportObjectKind.TextObject OrElse kind = ReportObjectKind.FieldHeadingObject Then
                family = m_families.Take(3).FirstOrDefault(Function(t) [Enum].IsDefined(t, formulaType))
            Else
                family = m_families.Take(2).FirstOrDefault(Function(t) [Enum].IsDefined(t, formulaType))
            End If
            If family Is Nothing OrElse Not [Enum].IsDefined(family, formulaType) Then
                Throw New ArgumentException("This object has no condition formula of type " & formulaType & ".")
            End If
            Return ReportFile.ConditionFormula(el, [Enum].GetName(family, formulaType))
        End Function
    End Module

    ''' <summary>What sections and report objects share: a name and condition formulas.</summary>
    Public MustInherit Class FormattedElement
        Protected m_el As XElement

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        Public ReadOnly Property ConditionFormula(ByVal formulaType As Integer) As String
            Get
                Return ConditionFormulas.Read(m_el, formulaType)
            End Get
        End Property
    End Class

    Public Class Section
        Inherits FormattedElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property ReportObjects() As List(Of Object)
            Get
                Return m_el.Elements("Object").Select(Function(o) ReportObject.Create(o)).ToList
            End Get
        End Property
    End Class

    Public Class ReportObject
        Inherits FormattedElement

        Friend Shared Function Create(ByVal el As XElement) As Object
            Dim obj As ReportObject
            If ReportFile.Text(el, "kind") = "SubreportObject" Then obj = New SubreportObject Else obj = New ReportObject
            obj.m_el = el
            Return obj
        End Function

        Public ReadOnly Property Kind() As CRObjectKind
            Get
                Select Case ReportFile.EnumValue(Of ReportObjectKind)(m_el, "kind")
                    Case ReportObjectKind.FieldObject : Return CRObjectKind.crFieldObject
                    Case ReportObjectKind.TextObject, ReportObjectKind.FieldHeadingObject : Return CRObjectKind.crTextObject
                    Case ReportObjectKind.LineObject : Return CRObjectKind.crLineObject
                    Case ReportObjectKind.BoxObject : Return CRObjectKind.crBoxObject
                    Case ReportObjectKind.SubreportObject : Return CRObjectKind.crSubreportObject
                    Case ReportObjectKind.ChartObject : Return CRObjectKind.crGraphObject
                    Case ReportObjectKind.CrossTabObject : Return CRObjectKind.crCrossTabObject
                    Case ReportObjectKind.BlobFieldObject : Return CRObjectKind.crBlobFieldObject
                    Case ReportObjectKind.MapObject : Return CRObjectKind.crMapObject
                    Case ReportObjectKind.OlapGridObject : Return CRObjectKind.crOlapGridObject
                    Case Else : Return CRObjectKind.crOleObject
                End Select
            End Get
        End Property

    End Class

    Public Class SubreportObject
        Inherits ReportObject

        Public Function OpenSubreport() As Report
            Dim strName As String = ReportFile.Text(m_el, "subreport")
            Return New Report(m_el.Ancestors("Report").First.Elements("Subreport").First(Function(s) ReportFile.Text(s, "name") = strName))
        End Function
    End Class

End Namespace
