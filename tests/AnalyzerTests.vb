Imports CrystalReportAnalyzer_Eng

''' <summary>
''' Each test gets a new analyzer form through Started, which answers No to the start-up question
''' about desktop reports, so every grid begins empty. The form is the only state a test changes
''' besides the settings file and temporary copies of the sample reports.
''' </summary>
Public Class AnalyzerTests
    Implements IDisposable

    Private ReadOnly m_frm As FrmCrAnalyzer

    Public Sub New()
        m_frm = Started(Of FrmCrAnalyzer)()
    End Sub

    ''' <summary>
    ''' AboutHelpAndExit closes the form itself, so disposal is skipped when that has already
    ''' happened. Tests may leave the event flag off or the registration button hidden, so both are
    ''' put back first.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_frm.IsDisposed Then
            SetField(m_frm, "m_blnEventEnabled", True)
            Ctl(Of Button)(m_frm, "btnCredit").Visible = True
            m_frm.Dispose()
        End If
        ' A settings file written by one test would make the next started form load as registered,
        ' as Register_RefusesAWrongKey_ARegisteredCopyKeepsItsSettings shows, so it is removed
        ' after every test.
        File.Delete(IniPath)
    End Sub

    Private Sub Add(ByVal ParamArray files() As String)
        ' The array is wrapped in an Object array so that CallPrivate passes it as the single
        ' argument of GrdAddFiles and does not spread its names over separate parameters.
        Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "GrdAddFiles", New Object() {files}))
    End Sub

    Private Function Cell(ByVal row As Integer, ByVal col As Integer) As String
        Return Grid(m_frm).Items(row).SubItems(col).Text
    End Function

    <Fact>
    Public Sub Start_ShowsVersionCautionAndOffersDesktopReports()
        Dim desktop As String = Path.GetDirectoryName(Samples("Sales.rpt")(0))
        ' Pointing the desktop folder at a folder holding only Sales.rpt lets the start-up
        ' question find exactly one report. The Finally block clears the setting so that forms in
        ' later tests do not see it.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Try
            Dim frm As FrmCrAnalyzer = Nothing
            ' Answering Yes here, unlike the No that Started gives, accepts the offer to load the
            ' desktop reports, and that is why the grid's first row holds Sales.rpt.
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

    <Fact>
    Public Sub AddFiles_ByDialogDropAndList_SkipsNonReportsAndDuplicates()
        ' Cancelling the file dialog shows the message asserted next and adds nothing.
        Dim seen As List(Of String) = Answering(DialogResult.Cancel, Sub() Click(m_frm, "btnFileAddDel_Click", "btnFileAdd"))
        Assert.Contains(seen, Function(s) s.StartsWith("Please select the Crystal report files"))
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        CallPrivate(m_frm, "Grd_DragDrop", Grid(m_frm), Dropped(files))
        Assert.Equal(2, Grid(m_frm).Items.Count)
        ' Adding a file that is already listed keeps two rows and selects only the existing row 0.
        Add(files(0))
        Assert.Equal(2, Grid(m_frm).Items.Count)
        Assert.Equal({0}, Grid(m_frm).SelectedIndices.Cast(Of Integer))
        ' A file without the report extension is refused with a message and the row count does not
        ' change.
        seen = Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "GrdAddFiles", New Object() {New String() {"notes.txt"}}))
        Assert.Contains(seen, Function(s) s.Contains("extension "".Rpt"""))
        Assert.Equal(2, Grid(m_frm).Items.Count)
    End Sub

    <Fact>
    Public Sub RemoveAndMove_KeepOrderAndStopAtEitherEnd()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Dim third As String = files(0).Replace("Sales", "Copy")
        ' The third report is a copy in the same folder, so the move steps work on three distinct
        ' rows.
        File.Copy(files(0), third)
        Add(files(0), files(1), third)
        Grid(m_frm).SelectedIndices.Clear()
        Grid(m_frm).SelectedIndices.Add(2)
        ' Moving row 2 up puts it at row 1, and the number column of that row is rewritten to "2".
        Click(m_frm, "btnFileUpDown_Click", "btnFileUp")
        Assert.Equal({third, files(1)}, {Cell(1, 1), Cell(2, 1)})
        Assert.Equal("2", Cell(1, 0))
        Click(m_frm, "btnFileUpDown_Click", "btnFileUp")
        ' The second Up brings the row to the top. The menu item's Up, through the same handler,
        ' then leaves it there with the selection still on row 0.
        Click(m_frm, "btnFileUpDown_Click", "tsmFileUp")
        Assert.Equal({0}, Grid(m_frm).SelectedIndices.Cast(Of Integer))
        Assert.Equal(files(0), Cell(1, 1))
        ' Delete removes the selected top row, and the remaining rows are renumbered from "1".
        Click(m_frm, "btnFileAddDel_Click", "btnFileDel")
        Assert.Equal(2, Grid(m_frm).Items.Count)
        Assert.Equal(files(0), Cell(0, 1))
        Assert.Equal("1", Cell(0, 0))
        Grid(m_frm).SelectedIndices.Add(1)
        ' Row 1 is now the last row, so Down leaves files(1) where it is.
        Click(m_frm, "btnFileUpDown_Click", "btnFileDown")
        Assert.Equal(files(1), Cell(1, 1))
    End Sub

    <Fact>
    Public Sub Sort_NumbersAndDatesByValueTextAsText_BlankDateFirst()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files)
        Grid(m_frm).Items(0).SubItems(2).Text = "10"
        Grid(m_frm).Items(1).SubItems(2).Text = "9"
        ' Column 2 sorts by number: "9" comes before "10", where text order would put "10" first.
        ' The number column is rewritten after the sort.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(2))
        Assert.Equal(files(1), Cell(0, 1))
        Assert.Equal("1", Cell(0, 0))
        ' Dates as the grid shows them, in the current culture: in text order the first would
        ' come first in a month-first or day-first culture.
        Grid(m_frm).Items(0).SubItems(29).Text = New DateTime(2026, 1, 10).ToString
        Grid(m_frm).Items(1).SubItems(29).Text = New DateTime(2024, 11, 20, 9, 0, 0).ToString
        ' Row 0 is now files(1) with 2026 and row 1 is files(0) with 2024, so a sort by date value
        ' puts files(0) first.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(29))
        Assert.Equal(files(0), Cell(0, 1))
        ' Column 1 sorts by path text, and Invoice comes before Sales in the same folder.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(1))
        Assert.Equal(files(1), Cell(0, 1))
        Grid(m_frm).Items(0).SubItems(30).Text = New DateTime(2020, 1, 1).ToString
        ' Only row 0 (files(1)) gets a date in column 30, and files(0) with the blank cell sorts
        ' first.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(30))
        Assert.Equal(files(0), Cell(0, 1))
    End Sub

    <Fact>
    Public Sub Analyze_CountsEveryReportAndReportsAFailingOne()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        ' The broken report has the report extension but text content, so it is added to the grid
        ' and fails only during analysis.
        Dim broken As String = files(1).Replace("Invoice", "Broken")
        File.WriteAllText(broken, "not a report")
        Add(files(0), broken)
        ' The analysis clears m_blnEventEnabled while it runs, so WaitFor pumps messages until the
        ' flag is set again.
        Dim seen As List(Of String) = WaitFor(DialogResult.OK, Sub() Click(m_frm, "btnAnalyze_Click", "tsmAnalyze"), _
                                              Function() CBool(GetField(m_frm, "m_blnEventEnabled")))
        Assert.Contains("Confirmation: Analysis has been completed.", seen)
        Assert.False(Ctl(Of Panel)(m_frm, "pnlWait").Visible)
        ' Tables, fields, sections, groups, sorts, formula/parameter/running total/SQL fields, all
        ' objects, lines (straddling, vertical, horizontal), box, text, heading, field, subreport,
        ' blob, chart, cross-tab, map, OLAP grid, picture: the subreport's count in its parent's row.
        Dim counts() As String = Enumerable.Range(2, 25).Select(Function(c) Cell(0, c)).ToArray
        Assert.Equal({"3", "8", "6", "1", "2", "3", "1", "1", "1", "19", "3", "1", "2", "1", "1", "3", "1", "4", "1", "1", "1", "1", "1", "1", "1"}, counts)
        Assert.Equal({"7", "95"}, {Cell(0, 27), Cell(0, 28)})
        ' The grid shows the file's creation time as DateTime.ToString gives it in the current
        ' culture.
        Assert.Equal(File.GetCreationTime(files(0)).ToString, Cell(0, 29))
        Assert.Equal("A4(DEFAULT)/Vartical(Default)", Cell(0, 31))
        Assert.Equal({"1.00", "1.00", "1.50", "1.50"}, {Cell(0, 32), Cell(0, 33), Cell(0, 34), Cell(0, 35)})
        Assert.Equal({"10", "10", "", "11"}, {Cell(0, 36), Cell(0, 37), Cell(0, 38), Cell(0, 41)})
        Assert.Equal("Completion", Cell(0, 48))
        ' Column 49 stays empty for the report that was read and holds text for the broken one,
        ' whose count cells stay empty.
        Assert.Equal(String.Empty, Cell(0, 49))
        Assert.NotEqual(String.Empty, Cell(1, 49))
        Assert.Equal(String.Empty, Cell(1, 2))
    End Sub

    <Fact>
    Public Sub Analyze_CancelExplicitPaperAndNoFiles_LeaveOtherHandlersWorking()
        ' The About dialog serves as a probe: a single dialog after each path shows that the
        ' form's handlers still respond.
        Dim about As Func(Of List(Of String)) = Function() Answering(DialogResult.OK, Sub() Click(m_frm, "btnVersion_Click", "btnVersion"))
        Add(Samples("Invoice.rpt"))
        ' Cancelling the confirmation shows only that one dialog and does not start the analysis.
        Dim seen As List(Of String) = Answering(DialogResult.Cancel, Sub() Click(m_frm, "btnAnalyze_Click", "btnAnalyze"))
        Assert.Equal({"Confirmation: Are you sure you want to run the analysis?"}, seen)
        Assert.Single(about())
        WaitFor(DialogResult.OK, Sub() Click(m_frm, "btnAnalyze_Click", "btnAnalyze"), Function() CBool(GetField(m_frm, "m_blnEventEnabled")))
        Assert.Equal("A4/Horizonral", Cell(0, 31))
        Assert.Equal("1.00", Cell(0, 35))
        ' Deleting the only row leaves nothing to analyze, so the next click is refused with a
        ' selection error.
        Click(m_frm, "btnFileAddDel_Click", "btnFileDel")
        seen = Answering(DialogResult.OK, Sub() Click(m_frm, "btnAnalyze_Click", "btnAnalyze"))
        Assert.Equal({"Selection Error: Please select the analysis files."}, seen)
        Assert.Single(about())
    End Sub

    ''' <summary>Runs the formula counter over one text and returns the formula columns 36 to 44.</summary>
    Private Function Figures(ByVal sample As String, ByVal formula As String, Optional ByVal sql As Boolean = False) As Decimal()
        ' The field holds an array, so clearing it in place zeroes the form's own counters before
        ' Analyze_Formula_Sub adds to them.
        Dim counts() As Decimal = CType(GetField(m_frm, "m_dcmColCnt"), Decimal())
        Array.Clear(counts, 0, counts.Length)
        Dim rpt As CRAXDDRT.Report = New CRAXDDRT.Application().OpenReport(Samples(sample)(0), 1)
        CallPrivate(m_frm, "Analyze_Formula_Sub", rpt, formula, sql)
        ' Skip(36).Take(9) returns the counters at indexes 36 to 44.
        Return counts.Skip(36).Take(9).ToArray
    End Function

    <Fact>
    Public Sub FormulaFigures_SplitCodeCommentsAndLiteralsBySyntax()
        ' Formulas, Crystal lines, Basic lines, elements, branches, lines, characters, code, comment.
        Assert.Equal({1D, 1D, 0D, 6D, 1D, 1D, 27D, 20D, 7D}, Figures("Sales.rpt", "if {a}=1 then ""x y"" // note"))
        ' The two statements are 10 and 9 characters, with the line breaks not counted. The blank
        ' line is not counted as a line, and the "//" inside quotes is a literal, not a comment.
        Assert.Equal({2D, 0D, 2D, 9D, 0D, 2D, 19D, 19D, 0D}, Figures("Invoice.rpt", "x = ""it's""" & vbCrLf & vbCrLf & "y = ""//z"""))
        ' With sql True, "-- note" counts as the 7-character comment, leaving 9 of the 16
        ' characters as code.
        Assert.Equal({0D, 0D, 0D, 2D, 0D, 1D, 16D, 9D, 7D}, Figures("Sales.rpt", "UPPER(x) -- note", True))
    End Sub

    <Fact>
    Public Sub Preview_AsksConnectionOnceDefaultThenShowsFocusedOrDroppedReport()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        ' With no rows yet, Preview still asks for the connection once and leaves the viewer
        ' without a report.
        Dim seen As List(Of String) = Answering(DialogResult.OK, Sub() Click(m_frm, "btnPreview_Click", "btnPreview"))
        Assert.Equal({"Enter Connection to Report Data.: "}, seen)
        Dim viewer As FrmCrViewerAna = CType(GetField(m_frm, "m_FrmCrViewer"), FrmCrViewerAna)
        Assert.Null(viewer.crv.ReportSource)
        Add(files)
        Grid(m_frm).FocusedItem = Grid(m_frm).Items(0)
        ' Checking chk1 on the connection form stops the question from being shown again, so the
        ' next preview shows no dialog.
        CType(GetField(m_frm, "m_FrmCrConnect"), FrmCrConnect).chk1.Checked = True
        Assert.Empty(Answering(DialogResult.OK, Sub() Click(m_frm, "btnPreview_Click", "tsmPreview")))
        Assert.True(viewer.Visible)
        Assert.Equal("Sales", CType(viewer.crv.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Name)
        ' The viewer's tab caption is the full path of the focused row's file.
        Assert.Equal(files(0), CType(viewer.crv.Controls(0).Controls(0), TabControl).TabPages(0).Text)
        viewer.Close()
        ' Closing the viewer hides it without disposing it, so a report can still be dropped on
        ' it.
        Assert.False(viewer.IsDisposed)
        CallPrivate(viewer, "Crv_DragDrop", viewer.crv, Dropped(files(1)))
        Assert.Equal(files(1), CType(viewer.crv.Controls(0).Controls(0), TabControl).TabPages(0).Text)
        ' A file that is not a readable report is reported, not passed over.
        File.WriteAllText(files(0), "not a report")
        ' Overwriting the sample with text makes the dropped file unreadable, and the viewer
        ' answers with exactly one dialog.
        Assert.Single(Answering(DialogResult.OK, Sub() CallPrivate(viewer, "Crv_DragDrop", viewer.crv, Dropped(files(0)))))
    End Sub

    <Fact>
    Public Sub Copy_SelectedOrAllRowsWithHeader()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files)
        Dim header As String = String.Join(vbTab, Grid(m_frm).Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
        ' Only the first 50 cells of each row are joined, to match the copied text.
        Dim rows() As String = Grid(m_frm).Items.Cast(Of ListViewItem).Select(Function(r) String.Join(vbTab, r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(50).Select(Function(c) c.Text))).ToArray
        Grid(m_frm).SelectedIndices.Clear()
        Grid(m_frm).SelectedIndices.Add(1)
        ' Ctrl+C copies the header and the selected row. Ctrl+Alt+C copies every row.
        CallPrivate(m_frm, "Grd_KeyDown", Grid(m_frm), New KeyEventArgs(Keys.C Or Keys.Control))
        Assert.Equal(header & vbCrLf & rows(1) & vbCrLf, Clipboard.GetText)
        CallPrivate(m_frm, "Grd_KeyDown", Grid(m_frm), New KeyEventArgs(Keys.C Or Keys.Control Or Keys.Alt))
        Assert.Equal(header & vbCrLf & rows(0) & vbCrLf & rows(1) & vbCrLf, Clipboard.GetText)
        Click(m_frm, "tsmCopy_Click", "tsmCopySelection")
        Assert.Equal(header & vbCrLf & rows(1) & vbCrLf, Clipboard.GetText)
        Clipboard.SetText("-")
        ' The clipboard is set to "-" and a plain C key is sent before the menu's copy-all writes
        ' the full text again.
        CallPrivate(m_frm, "Grd_KeyDown", Grid(m_frm), New KeyEventArgs(Keys.C))
        Click(m_frm, "tsmCopy_Click", "tsmCopyAll")
        Assert.Equal(header & vbCrLf & rows(0) & vbCrLf & rows(1) & vbCrLf, Clipboard.GetText)
    End Sub

    <Fact>
    Public Sub Register_RefusesAWrongKey_ARegisteredCopyKeepsItsSettings()
        ' The typed text "wrong" goes into the registration dialog's text box, and the refusal
        ' follows as a second dialog.
        Dim seen As List(Of String) = Answering(DialogResult.OK, Sub() Click(m_frm, "btnCredit_Click", "btnCredit"), "wrong")
        Assert.Equal({"Registration: ", "Confirmation: License key is incorrect."}, seen)
        Assert.True(Ctl(Of Button)(m_frm, "btnCredit").Visible)
        Assert.False(File.Exists(IniPath))
        ' What follows a right key, begun behind the check.
        SetField(m_frm, "m_strSvrName", "server1")
        SetField(m_frm, "m_strPassword", "pass1")
        ' IniFileWrite stands in for the save that a right key would make. It returns True and
        ' writes no plain copy of the password.
        Assert.True(CBool(CallPrivate(m_frm, "IniFileWrite")))
        Assert.DoesNotContain("pass1", File.ReadAllText(IniPath))
        ' A form started afterwards reads the file, hides the registration button and gets back
        ' the server name and password.
        Dim again As FrmCrAnalyzer = Started(Of FrmCrAnalyzer)()
        Assert.False(Ctl(Of Button)(again, "btnCredit").Visible)
        Assert.Equal({"server1", "pass1"}, {GetField(again, "m_strSvrName"), GetField(again, "m_strPassword")})
        again.Dispose()
        ' A password that an earlier version saved as plain text is still read.
        Dim lines() As String = File.ReadAllLines(IniPath)
        ' The fifth line of the settings file is replaced with a plain password, and a new form
        ' still reads it as it is.
        lines(4) = "old1"
        File.WriteAllLines(IniPath, lines)
        again = Started(Of FrmCrAnalyzer)()
        Assert.False(Ctl(Of Button)(again, "btnCredit").Visible)
        Assert.Equal("old1", GetField(again, "m_strPassword"))
        again.Dispose()
    End Sub

    <Fact>
    Public Sub AboutHelpAndExit()
        Dim seen As List(Of String) = Answering(DialogResult.OK, Sub() Click(m_frm, "btnVersion_Click", "tsmVersion"))
        Assert.StartsWith("Confirmation: Crystal Report Analyzer" & vbNewLine & "Version 1.0", seen.Single)
        seen = Answering(DialogResult.OK, Sub() Click(m_frm, "btnHelp_Click", "btnHelp"))
        ' The help path is built from the executable's name, and the dialog text ends with it.
        Assert.EndsWith(Path.Combine("Help", Path.GetFileNameWithoutExtension(Application.ExecutablePath), "index.htm"), seen.Single)
        Assert.True(File.Exists(InRepo("001_CrystalReportAnalyzerEng", "src", "bin", "Debug", "net48", "Help", "CrystalReportAnalyzerEng", "index.htm")))
        ' The Close handler disposes the form, so Dispose at the end of the test skips it.
        Click(m_frm, "btnClose_Click", "btnClose")
        Assert.True(m_frm.IsDisposed)
    End Sub
End Class
