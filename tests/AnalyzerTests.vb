Imports CrystalReportAnalyzer_Eng

Public Class AnalyzerTests
    Implements IDisposable

    Private ReadOnly m_frm As FrmCrAnalyzer

    Public Sub New()
        m_frm = Started(Of FrmCrAnalyzer)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetField(m_frm, "m_blnEventEnabled", True)
        Ctl(Of Button)(m_frm, "btnCredit").Visible = True
        m_frm.Dispose()
        File.Delete(IniPath)
    End Sub

    Private Sub Add(ByVal ParamArray files() As String)
        Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "GrdAddFiles", New Object() {files}))
    End Sub

    Private Function Cell(ByVal row As Integer, ByVal col As Integer) As String
        Return Grid(m_frm).Items(row).SubItems(col).Text
    End Function

    <Fact>
    Public Sub Start_ShowsVersionCautionAndOffersDesktopReports()
        Dim desktop As String = Path.GetDirectoryName(Samples("Sales.rpt")(0))
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Try
            Dim frm As FrmCrAnalyzer = Nothing
            Dim seen As List(Of String) = Answering(DialogResult.Yes, Sub()
                                                                          frm = New FrmCrAnalyzer
                                                                          frm.Show()
                                                                          Application.DoEvents()
                                                                      End Sub)
            Assert.Equal("Crystal Report Analyzer Version 1.0", frm.Text)
            Assert.Contains(seen, Function(s) s.Contains("desktop"))
            Assert.Contains("Caution: ", seen)
            Assert.Equal(Path.Combine(desktop, "Sales.rpt"), Grid(frm).Items(0).SubItems(1).Text)
            frm.Dispose()
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        End Try
    End Sub
End Class
