' Stand-in, not the maker's code: the report engine the programs call, working on the plain XML
' report format of README.md. Every object is a live view of the loaded file, so a change made
' through it is what SaveAs writes back.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Private m_el As XElement
        Private m_blnSub As Boolean

        Public Sub New()
        End Sub

        Private Sub New(ByVal el As XElement, ByVal blnSub As Boolean)
            m_el = el
            m_blnSub = blnSub
        End Sub

        Public Sub Load(ByVal filename As String)
            m_el = ReportFile.Load(filename)
        End Sub

        Public Sub SaveAs(ByVal filename As String)
            m_el.Save(filename)
        End Sub

        ''' <summary>An independent copy: changes to it leave this report as it is.</summary>
        Public Function Clone() As Object
            Return New ReportDocument(New XElement(m_el), m_blnSub)
        End Function

        Public Sub Close()
            m_el = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        Public ReadOnly Property IsSubreport() As Boolean
            Get
                Return m_blnSub
            End Get
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return New ReportDefinition(m_el)
            End Get
        End Property

        Public ReadOnly Property Database() As Database
            Get
                Return New Database(m_el)
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return New DataDefinition(m_el)
            End Get
        End Property

        Public ReadOnly Property Subreports() As Subreports
            Get
                Return New Subreports(m_el.Elements("Subreport").Select(Function(s) New ReportDocument(s, True)).ToList)
            End Get
        End Property

        Public ReadOnly Property PrintOptions() As PrintOptions
            Get
                If m_el.Element("PrintOptions") Is Nothing Then m_el.AddFirst(New XElement("PrintOptions"))
                Return New PrintOptions(m_el.Element("PrintOptions"))
            End Get
        End Property

        ''' <summary>The report format holds no data source, so there is nothing to log on to.</summary>
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
        End Sub

        ''' <summary>
        ''' This overload is an empty body in this stub, like the one above, unlike the real engine,
        ''' which applies the logon to the report's tables.
        ''' </summary>
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String, ByVal server As String, ByVal database As String)
        End Sub
    End Class

    Public Class Subreports
        Inherits ReadOnlyCollection(Of ReportDocument)

        Friend Sub New(ByVal list As IList(Of ReportDocument))
            MyBase.New(list)
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal subreportName As String) As ReportDocument
            Get
                Dim doc As ReportDocument = Me.FirstOrDefault(Function(d) d.Name = subreportName)
                If doc Is Nothing Then Throw New ArgumentException("Invalid subreport name: " & subreportName)
                Return doc
            End Get
        End Property
    End Class

    Public Class ReportDefinition
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Sections() As ReadOnlyCollection(Of Section)
            Get
                Return m_el.Elements("Section").Select(Function(s) New Section(s)).ToList.AsReadOnly
            End Get
        End Property
    End Class

    Public Class Database
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Tables() As ReadOnlyCollection(Of Table)
            Get
                Return m_el.Elements("Table").Select(Function(t) New Table(t)).ToList.AsReadOnly
            End Get
        End Property
    End Class

    Public Class Table
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        ''' <summary>The names of the table's fields.</summary>
        Public ReadOnly Property Fields() As ReadOnlyCollection(Of String)
            Get
                Return Names(m_el, "Field")
            End Get
        End Property

        Friend Shared Function Names(ByVal el As XElement, ByVal tag As String) As ReadOnlyCollection(Of String)
            Return el.Elements(tag).Select(Function(f) ReportFile.Text(f, "name")).ToList.AsReadOnly
        End Function
    End Class

    ''' <summary>The report's field lists, each as the names of its fields.</summary>
    Public Class DataDefinition
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Groups() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "Group")
            End Get
        End Property

        Public ReadOnly Property SortFields() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "SortField")
            End Get
        End Property

        Public ReadOnly Property FormulaFields() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "FormulaField")
            End Get
        End Property

        Public ReadOnly Property ParameterFields() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "ParameterField")
            End Get
        End Property

        Public ReadOnly Property RunningTotalFields() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "RunningTotalField")
            End Get
        End Property

        Public ReadOnly Property SQLExpressionFields() As ReadOnlyCollection(Of String)
            Get
                Return Table.Names(m_el, "SQLExpressionField")
            End Get
        End Property
    End Class

    Public Class PrintOptions
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public Property PaperSize() As PaperSize
            Get
                Return ReportFile.EnumValue(Of PaperSize)(m_el, "paperSize")
            End Get
            Set(ByVal value As PaperSize)
                m_el.SetAttributeValue("paperSize", value.ToString)
            End Set
        End Property

        Public Property PaperOrientation() As PaperOrientation
            Get
                Return ReportFile.EnumValue(Of PaperOrientation)(m_el, "orientation")
            End Get
            Set(ByVal value As PaperOrientation)
                m_el.SetAttributeValue("orientation", value.ToString)
            End Set
        End Property

        Public ReadOnly Property PageMargins() As PageMargins
            Get
                Return New PageMargins With {.topMargin = ReportFile.Number(m_el, "top"), _
                                             .bottomMargin = ReportFile.Number(m_el, "bottom"), _
                                             .leftMargin = ReportFile.Number(m_el, "left"), _
                                             .rightMargin = ReportFile.Number(m_el, "right")}
            End Get
        End Property
    End Class

    Public Class Section
        Private m_el As XElement

        Friend Sub New(ByVal el As XElement)
            m_el = el
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        ''' <summary>A height above the bottom of the section's lowest object is refused.</summary>
        Public Property Height() As Integer
            Get
                Return ReportFile.Number(m_el, "height")
            End Get
            Set(ByVal value As Integer)
                Dim intLowest As Integer = 0
                For Each obj As ReportObject In ReportObjects
                    Dim line As LineObject = TryCast(obj, LineObject)
                    If line Is Nothing OrElse line.EndSectionName = Name Then
                        intLowest = Math.Max(intLowest, obj.Top + obj.Height)
                    End If
                Next
                If value < intLowest Then
                    Throw New ArgumentOutOfRangeException("Height", "The section height " & value & " is above the bottom of its lowest object (" & intLowest & ").")
                End If
                m_el.SetAttributeValue("height", value)
            End Set
        End Property

        Public ReadOnly Property ReportObjects() As ReadOnlyCollection(Of ReportObject)
            Get
                Return m_el.Elements("Object").Select(AddressOf ReportObject.Create).ToList.AsReadOnly
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A report object: position and size in twips. Moving the top or left edge moves the object;
    ''' lines and boxes keep their bottom and right edge instead, as each edge is its own point.
    ''' </summary>
    Public Class ReportObject
        Protected m_el As XElement

        Friend Shared Function Create(ByVal el As XElement) As ReportObject
            Dim obj As ReportObject
            Select Case ReportFile.EnumValue(Of ReportObjectKind)(el, "kind")
                Case ReportObjectKind.LineObject : obj = New LineObject
                Case ReportObjectKind.BoxObject : obj = New BoxObject
                Case ReportObjectKind.TextObject : obj = New TextObject
                Case ReportObjectKind.FieldHeadingObject : obj = New FieldHeadingObject
                Case ReportObjectKind.FieldObject : obj = New FieldObject
                Case ReportObjectKind.SubreportObject : obj = New SubreportObject
                Case Else : obj = New ReportObject
            End Select
            obj.m_el = el
            Return obj
        End Function

        Public ReadOnly Property Kind() As ReportObjectKind
            Get
                Return ReportFile.EnumValue(Of ReportObjectKind)(m_el, "kind")
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return ReportFile.Text(m_el, "name")
            End Get
        End Property

        Private ReadOnly Property KeepsFarEdge() As Boolean
            Get
                Return TypeOf Me Is LineObject OrElse TypeOf Me Is BoxObject
            End Get
        End Property

        Public Property Top() As Integer
            Get
                Return ReportFile.Number(m_el, "top")
            End Get
            Set(ByVal value As Integer)
                If KeepsFarEdge Then Height = Bottom - value
                m_el.SetAttributeValue("top", value)
            End Set
        End Property

        Public Property Left() As Integer
            Get
                Return ReportFile.Number(m_el, "left")
            End Get
            Set(ByVal value As Integer)
                If KeepsFarEdge Then Width = Right - value
                m_el.SetAttributeValue("left", value)
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return ReportFile.Number(m_el, "width")
            End Get
            Set(ByVal value As Integer)
                m_el.SetAttributeValue("width", value)
            End Set
        End Property

        Public Property Height() As Integer
            Get
                Return ReportFile.Number(m_el, "height")
            End Get
            Set(ByVal value As Integer)
                m_el.SetAttributeValue("height", value)
            End Set
        End Property

        Public Property Bottom() As Integer
            Get
                Return Top + Height
            End Get
            Set(ByVal value As Integer)
                Height = value - Top
            End Set
        End Property

        Public Property Right() As Integer
            Get
                Return Left + Width
            End Get
            Set(ByVal value As Integer)
                Width = value - Left
            End Set
        End Property

        Public ReadOnly Property Border() As Border
            Get
                Return New Border With {.TopLineStyle = ReportFile.EnumValue(Of LineStyle)(m_el, "topLine"), _
                                        .BottomLineStyle = ReportFile.EnumValue(Of LineStyle)(m_el, "bottomLine")}
            End Get
        End Property

        Public ReadOnly Property Font() As Font
            Get
                Return New Font(ReportFile.Text(m_el, "font"), CSng(Val(ReportFile.Text(m_el, "size"))), _
                                ReportFile.EnumValue(Of FontStyle)(m_el, "style"))
            End Get
        End Property

        Public Sub ApplyFont(ByVal font As Font)
            m_el.SetAttributeValue("font", font.Name)
            m_el.SetAttributeValue("size", font.SizeInPoints.ToString(Globalization.CultureInfo.InvariantCulture))
            m_el.SetAttributeValue("style", font.Style.ToString)
        End Sub

        ''' <summary>What the viewer shows for the object: a text object's text, else its name.</summary>
        Public ReadOnly Property Caption() As String
            Get
                Dim strText As String = ReportFile.Text(m_el, "text")
                If strText = String.Empty Then Return Name
                Return strText
            End Get
        End Property
    End Class

    Public Class Border
        Public Property TopLineStyle As LineStyle
        Public Property BottomLineStyle As LineStyle
    End Class

    Public Class LineObject
        Inherits ReportObject

        ''' <summary>The section the line ends in; its own section where the file names none.</summary>
        Public ReadOnly Property EndSectionName() As String
            Get
                Dim strEnd As String = ReportFile.Text(m_el, "endSection")
                If strEnd = String.Empty Then Return ReportFile.Text(m_el.Parent, "name")
                Return strEnd
            End Get
        End Property

        Public Property LineStyle() As LineStyle
            Get
                Return ReportFile.EnumValue(Of LineStyle)(m_el, "lineStyle")
            End Get
            Set(ByVal value As LineStyle)
                m_el.SetAttributeValue("lineStyle", value.ToString)
            End Set
        End Property
    End Class

    Public Class BoxObject
        Inherits ReportObject
    End Class

    Public Class TextObject
        Inherits ReportObject
    End Class

    Public Class FieldHeadingObject
        Inherits ReportObject
    End Class

    Public Class FieldObject
        Inherits ReportObject
    End Class

    Public Class SubreportObject
        Inherits ReportObject

        Public ReadOnly Property SubreportName() As String
            Get
                Return ReportFile.Text(m_el, "subreport")
            End Get
        End Property
    End Class

End Namespace
