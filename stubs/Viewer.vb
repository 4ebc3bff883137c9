' Stand-in, not the maker's code: a plain stand-in for the report viewer. Its first child holds a
' TabControl whose page draws the report plainly: sections as bands, objects as outlined boxes
' with their names or texts, scaled.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private m_tab As New TabControl With {.Dock = DockStyle.Fill}
        Private m_page As New ReportPage
        Private m_objSource As Object
        Private m_intZoom As Integer = 100

        ''' <summary>
        ''' These settings are only stored and never read here, so this stub neither filters records
        ''' by the selection formulas nor shows a group tree or an export button, as the real viewer
        ''' does.
        ''' </summary>
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ShowExportButton As Boolean
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            Dim pnl As New Panel With {.Dock = DockStyle.Fill}
            Dim tp As New TabPage("Main Report") With {.AutoScroll = True, .BackColor = Color.Gray}
            tp.Controls.Add(m_page)
            m_tab.TabPages.Add(tp)
            pnl.Controls.Add(m_tab)
            Controls.Add(pnl)
            AddHandler tp.Resize, Sub() Redraw()
        End Sub

        ''' <summary>The ReportDocument shown, or Nothing for an empty viewer.</summary>
        Public Property ReportSource() As Object
            Get
                Return m_objSource
            End Get
            Set(ByVal value As Object)
                m_objSource = value
                Redraw()
            End Set
        End Property

        ''' <summary>1 fits the page width, 2 the whole page, any other value is a percentage.</summary>
        Public Sub Zoom(ByVal ZoomLevel As Integer)
            m_intZoom = ZoomLevel
            Redraw()
        End Sub

        Private Sub Redraw()
            ' Only a ReportDocument is drawn. Any other source, such as a file path string, which
            ' the real viewer would load, leaves the page hidden.
            m_page.Report = TryCast(m_objSource, ReportDocument)
            Dim sngScale As Single = m_intZoom / 100.0F / 15.0F
            If m_page.Report IsNot Nothing AndAlso m_intZoom <= 2 Then
                Dim sizPage As Size = m_page.PageTwips
                sngScale = (m_tab.TabPages(0).ClientSize.Width - 20) / CSng(sizPage.Width)
                If m_intZoom = 2 Then sngScale = Math.Min(sngScale, (m_tab.TabPages(0).ClientSize.Height - 20) / CSng(sizPage.Height))
            End If
            m_page.Scale = Math.Max(sngScale, 0.01F)
        End Sub

        Private Class ReportPage
            Inherits Control

            Public Report As ReportDocument
            Private m_sngScale As Single = 1

            Public Sub New()
                DoubleBuffered = True
                BackColor = Color.White
                Location = New Point(10, 10)
            End Sub

            ''' <summary>The report's size in twips: its widest object, at least an A4 page, by its sections.</summary>
            Public Function PageTwips() As Size
                Dim intWidth As Integer = 11906
                Dim intHeight As Integer = 0
                For Each sec As Section In Report.ReportDefinition.Sections
                    intHeight += sec.Height
                    For Each obj As ReportObject In sec.ReportObjects
                        intWidth = Math.Max(intWidth, obj.Left + obj.Width)
                    Next
                Next
                Return New Size(intWidth, Math.Max(intHeight, 1))
            End Function

            Public Shadows Property Scale() As Single
                Get
                    Return m_sngScale
                End Get
                Set(ByVal value As Single)
                    m_sngScale = value
                    Visible = Report IsNot Nothing
                    If Report IsNot Nothing Then
                        Dim sizPage As Size = PageTwips()
                        Size = New Size(CInt(sizPage.Width * value) + 1, CInt(sizPage.Height * value) + 1)
                    End If
                    Invalidate()
                End Set
            End Property

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                MyBase.OnPaint(e)
                If Report Is Nothing Then Return
                Dim g As Graphics = e.Graphics
                Dim sngTop As Single = 0
                Using fnt As New Font(Font.FontFamily, 7), fntSec As New Font(Font.FontFamily, 7, FontStyle.Italic)
                    For Each sec As Section In Report.ReportDefinition.Sections
                        Dim sngHeight As Single = sec.Height * m_sngScale
                        g.DrawLine(Pens.LightGray, 0, sngTop + sngHeight, Width, sngTop + sngHeight)
                        g.DrawString(sec.Name, fntSec, Brushes.Silver, 2, sngTop + 1)
                        For Each obj As ReportObject In sec.ReportObjects
                            Dim rc As New RectangleF(obj.Left * m_sngScale, sngTop + obj.Top * m_sngScale, _
                                                     obj.Width * m_sngScale, obj.Height * m_sngScale)
                            If obj.Kind = ReportObjectKind.LineObject Then
                                g.DrawLine(Pens.Black, rc.Left, rc.Top, rc.Right, rc.Bottom)
                            Else
                                g.DrawRectangle(Pens.SteelBlue, rc.X, rc.Y, rc.Width, rc.Height)
                                g.DrawString(obj.Caption, fnt, Brushes.Black, rc)
                            End If
                        Next
                        sngTop += sngHeight
                    Next
                End Using
            End Sub
        End Class
    End Class

End Namespace
