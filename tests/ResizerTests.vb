Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports CrystalReportResizer_Eng

''' <summary>
''' Each test starts its own resizer form with the start-up question answered No. Tests that must
''' save output first call Register, because an unregistered form saves nothing and only previews.
''' </summary>
Public Class ResizerTests
    Implements IDisposable

    Private ReadOnly m_frm As FrmCrResizer

    Public Sub New()
        m_frm = Started(Of FrmCrResizer)()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tests can end with the event flag off or the registration button hidden, so both are put
        ' back before the form is disposed.
        SetField(m_frm, "m_blnEventEnabled", True)
        Ctl(Of Button)(m_frm, "btnCredit").Visible = True
        ' The viewer and connection forms held in these fields are disposed here, and the fields
        ' are cleared so that m_frm.Dispose finds no reference to a form already gone.
        For Each name As String In {"m_FrmCrViewer", "m_FrmCrConnect"}
            Dim frm As Form = TryCast(GetField(m_frm, name), Form)
            If frm IsNot Nothing Then frm.Dispose()
            SetField(m_frm, name, Nothing)
        Next
        m_frm.Dispose()
        ' Removing the settings file stops a saved registration or saved prefix from reaching the
        ' next test's form.
        File.Delete(IniPath)
    End Sub

#Region "Helpers"
    Private Function Add(ByVal ParamArray files() As String) As List(Of String)
        ' Returns the captions and messages of any dialogs shown while adding, so an empty list
        ' means the files were accepted silently.
        Return Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "GrdAddFiles", New Object() {files}))
    End Function

    Private Function Cell(ByVal row As Integer, ByVal col As Integer) As String
        Return Grid(m_frm).Items(row).SubItems(col).Text
    End Function

    Private Sub SelectOnly(ByVal row As Integer)
        Grid(m_frm).SelectedIndices.Clear()
        ' The selection is cleared and the row is focused as well, because Preview works from the
        ' focused row and the other buttons from the selection.
        Grid(m_frm).Items(row).Selected = True
        Grid(m_frm).FocusedItem = Grid(m_frm).Items(row)
    End Sub

    ''' <summary>Runs the resize as the button does, answering every question, until it has ended.</summary>
    Private Function Resize(ByVal answer As DialogResult) As List(Of String)
        ' The resize clears m_blnEventEnabled while it runs, so WaitFor pumps messages and answers
        ' each question until the flag is set again, for at most 30 seconds.
        Return WaitFor(answer, Sub() Click(m_frm, "btnReSize_Click", "btnReSize"), Function() CBool(GetField(m_frm, "m_blnEventEnabled")))
    End Function

    ''' <summary>Behaves as registered, past the licence check.</summary>
    Private Sub Register()
        ' Hiding the registration button is what the form checks. A saved settings file has the
        ' same effect when a form starts.
        Ctl(Of Button)(m_frm, "btnCredit").Visible = False
    End Sub

    Private Function C(Of T)(ByVal name As String) As T
        Return Ctl(Of T)(m_frm, name)
    End Function

    Private Shared Function Load(ByVal file As String) As ReportDocument
        Dim doc As New ReportDocument
        doc.Load(file)
        Return doc
    End Function

    Private Shared Function Obj(ByVal doc As ReportDocument, ByVal name As String) As ReportObject
        ' Searches the objects of every section and throws if no object has the name.
        Return doc.ReportDefinition.Sections.SelectMany(Function(s) s.ReportObjects).First(Function(o) o.Name = name)
    End Function

    Private Shared Function Sec(ByVal doc As ReportDocument, ByVal name As String) As Section
        Return doc.ReportDefinition.Sections.First(Function(s) s.Name = name)
    End Function

    ''' <summary>Top, left, width and height of a report object.</summary>
    Private Shared Function Box(ByVal o As ReportObject) As Integer()
        ' Top comes first, then left, width and height, so expected arrays read in that order.
        Return {o.Top, o.Left, o.Width, o.Height}
    End Function

    Private Shared Function NewPath(ByVal file As String) As String
        ' The default output goes into the source folder with "New_" in front of the name, the
        ' same prefix that txtPrefixLeft holds.
        Return Path.Combine(Path.GetDirectoryName(file), "New_" & Path.GetFileName(file))
    End Function

    Private Function Viewer(ByVal name As String) As CrystalReportViewer
        ' Each viewer control is read from the viewer form held in m_FrmCrViewer.
        Return Ctl(Of CrystalReportViewer)(GetField(m_frm, "m_FrmCrViewer"), name)
    End Function

    ''' <summary>Clicks Preview, answering the connection dialog.</summary>
    Private Function Preview() As List(Of String)
        Return Answering(DialogResult.OK, Sub() Click(m_frm, "btnPreview_Click", "btnPreview"))
    End Function

    Private Shared Function Caption(ByVal crv As CrystalReportViewer) As String
        ' The caption is the text of the first tab of the TabControl inside the viewer.
        Return CType(crv.Controls(0).Controls(0), TabControl).TabPages(0).Text
    End Function
#End Region

#Region "Start, files and grid"
    <Fact>
    Public Sub Start_ShowsVersionPaperListCautionAndOffersDesktopReports()
        Dim desktop As String = Path.GetDirectoryName(Samples("Sales.rpt")(0))
        ' The desktop folder is pointed at a folder holding only Sales.rpt, so answering Yes loads
        ' that one report. The Finally block clears the setting for later tests.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Try
            Dim frm As FrmCrResizer = Nothing
            Dim seen As List(Of String) = Answering(DialogResult.Yes, Sub()
                                                                          frm = New FrmCrResizer
                                                                          frm.Show()
                                                                          Application.DoEvents()
                                                                      End Sub)
            Dim cmb As ComboBox = Ctl(Of ComboBox)(frm, "cmbPaperSize")
            Assert.Equal("Crystal Report Resizer Version 1.0", frm.Text)
            Assert.Equal("No change", cmb.GetItemText(cmb.Items(0)))
            ' The first paper entry is "No change", ahead of the sizes that can be chosen.
            Assert.Equal(10, cmb.Items.Count)
            Assert.Contains("Caution: ", seen)
            Assert.Contains(seen, Function(s) s.Contains("desktop"))
            Assert.Equal(Path.Combine(desktop, "Sales.rpt"), Grid(frm).Items(0).SubItems(1).Text)
            frm.Dispose()
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AddFiles_ShowsPaperAndSubreports_RefusesOtherFiles_ReselectsDuplicates()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Assert.Empty(Add(files(0)))
        ' A drop and a dialog add both produce no dialogs for readable reports.
        Assert.Empty(Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "Grd_DragDrop", Grid(m_frm), Dropped(files(1)))))
        Assert.Equal({"1", files(0)}, {Cell(0, 0), Cell(0, 1)})
        ' Column 2 shows the paper and orientation, and column 3 shows the subreport count: 1 for
        ' Sales and 0 for Invoice.
        Assert.Equal("A4(DEFAULT)/Portrait(Default)", Cell(0, 2))
        Assert.Equal("1", Cell(0, 3))
        Assert.Equal({"2", files(1), "A4/Landscape", "0"}, {Cell(1, 0), Cell(1, 1), Cell(1, 2), Cell(1, 3)})

        Dim txt As String = Path.ChangeExtension(files(0), ".txt")
        File.WriteAllText(txt, "not a report")
        ' A text file is refused with a message naming the ".rpt" extension.
        Assert.Contains(Add(txt), Function(s) s.Contains(""".rpt"""))
        ' Adding an existing file again shows nothing, keeps two rows and selects the first row.
        Assert.Empty(Add(files(0)))
        Assert.Equal(2, Grid(m_frm).Items.Count)
        Assert.Equal({0}, Grid(m_frm).SelectedIndices.Cast(Of Integer))
    End Sub

    <Fact>
    Public Sub RemoveSelected_DeletesOnlySelectedRowsAndRenumbers()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files)
        ' The section check is only available when exactly one file is listed, so deleting a row
        ' turns it on.
        Assert.False(C(Of CheckBox)("chkSection").Enabled)
        SelectOnly(0)
        Click(m_frm, "btnFileAddDel_Click", "btnFileDel")
        Assert.Equal(1, Grid(m_frm).Items.Count)
        Assert.Equal({"1", files(1)}, {Cell(0, 0), Cell(0, 1)})
        Assert.True(C(Of CheckBox)("chkSection").Enabled)
    End Sub

    <Fact>
    Public Sub MoveUpDown_MovesSelectedRowButNotPastEitherEnd()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files)
        SelectOnly(1)
        ' Each step: the button, which file is then first, and which row is then selected.
        For Each [step] In {("btnFileUp", 1, 0), ("btnFileUp", 1, 0), ("btnFileDown", 0, 1), ("btnFileDown", 0, 1)}
            Click(m_frm, "btnFileUpDown_Click", [step].Item1)
            Assert.Equal({"1", files([step].Item2), "2", files(1 - [step].Item2)}, {Cell(0, 0), Cell(0, 1), Cell(1, 0), Cell(1, 1)})
            Assert.Equal({[step].Item3}, Grid(m_frm).SelectedIndices.Cast(Of Integer))
        Next
        Assert.False(C(Of Panel)("pnlWait").Visible, "the wait panel stays shown after a move")
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsByTextAndNumericColumnsAndRenumbers()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Dim third As String = Path.Combine(Path.GetDirectoryName(files(0)), "A.rpt")
        File.Copy(files(0), third)
        Add(files(0), files(1), third)
        ' Column 1 sorts by path text: A, then Invoice, then Sales.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(1))
        Assert.Equal({third, files(1), files(0)}, {Cell(0, 1), Cell(1, 1), Cell(2, 1)})
        ' Column 3 sorts by subreport count, so Invoice with 0 comes before the two copies with 1.
        ' The number column is rewritten as 1 to 3.
        CallPrivate(m_frm, "Grd_ColumnClick", Grid(m_frm), New ColumnClickEventArgs(3))
        Assert.Equal({files(1), third, files(0)}, {Cell(0, 1), Cell(1, 1), Cell(2, 1)})
        Assert.Equal({"1", "2", "3"}, {Cell(0, 0), Cell(1, 0), Cell(2, 0)})
    End Sub

    <Fact>
    Public Sub Copy_KeysAndMenuCopyHeaderWithSelectedOrAllRows()
        Add(Samples("Sales.rpt", "Invoice.rpt"))
        SelectOnly(1)
        Dim line = Function(texts As IEnumerable(Of String)) String.Join(vbTab, texts) & vbCrLf
        Dim header As String = line(Grid(m_frm).Columns.Cast(Of ColumnHeader).Select(Function(h) h.Text))
        ' Every cell of each row is copied, and each line ends with a CRLF.
        Dim rows() As String = Grid(m_frm).Items.Cast(Of ListViewItem).Select(Function(r) line(r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
        ' Ctrl+C copies the header and the selected row. Ctrl+Alt+C copies all rows, and the two
        ' menu items do the same.
        CallPrivate(m_frm, "Grd_KeyDown", Grid(m_frm), New KeyEventArgs(Keys.C Or Keys.Control))
        Assert.Equal(header & rows(1), Clipboard.GetText)
        CallPrivate(m_frm, "Grd_KeyDown", Grid(m_frm), New KeyEventArgs(Keys.C Or Keys.Control Or Keys.Alt))
        Assert.Equal(header & rows(0) & rows(1), Clipboard.GetText)
        Click(m_frm, "tsmCopy_Click", "tsmCopySelection")
        Assert.Equal(header & rows(1), Clipboard.GetText)
        Click(m_frm, "tsmCopy_Click", "tsmCopyAll")
        Assert.Equal(header & rows(0) & rows(1), Clipboard.GetText)
    End Sub
#End Region

#Region "Resize"
    <Fact>
    Public Sub Resize_Preset_ScalesEveryObjectKindSectionAndSubreport_FontFollowsWidth()
        Dim file As String = Samples("Sales.rpt")(0)
        Add(file)
        Register()
        ' A preset radio button fills the percentage boxes: the third small preset gives 70, and
        ' the first large one gives 140 in both directions.
        C(Of RadioButton)("rdoSmall3").Checked = True
        Assert.Equal(70D, C(Of NumericUpDown)("NumHorizontal").Value)
        C(Of RadioButton)("rdoBig1").Checked = True
        Assert.Equal({140D, 140D}, {C(Of NumericUpDown)("NumHorizontal").Value, C(Of NumericUpDown)("numVertical").Value})
        Resize(DialogResult.OK)
        Assert.Equal("Completion", Cell(0, 6))
        Using doc As ReportDocument = Load(NewPath(file))
            ' At 140%, the source Title (200, 400, 5000, 500) becomes 280, 560, 7000 and 700, so
            ' top and height use the vertical percentage and left and width use the horizontal
            ' one.
            Assert.Equal({280, 560, 7000, 700}, Box(Obj(doc, "Title")))
            ' In the default font mode the font size grows with the width instead of staying at
            ' its source size.
            Assert.True(Obj(doc, "Title").Font.Size > 16)
            ' A horizontal line keeps height 0 and a vertical one keeps width 0, because 0 times
            ' any percentage is still 0.
            Assert.Equal({490, 560, 12600, 0}, Box(Obj(doc, "HeaderRule")))
            Assert.Equal({1260, 280, 0, 2940}, Box(Obj(doc, "Frame")))
            Assert.Equal({28, 5530, 2240, 448}, Box(Obj(doc, "AmountBox")))
            Assert.Equal({140, 560, 5600, 3500}, Box(Obj(doc, "SalesChart")))
            Assert.Equal({140, 11200, 2100, 980}, Box(Obj(doc, "Logo")))
            Assert.Equal({1680, 9520, 2800, 1680}, Box(Obj(doc, "Subreport1")))
            Assert.Equal({1400, 4200}, {Sec(doc, "ReportHeaderSection1").Height, Sec(doc, "ReportFooterSection1").Height})
            ' Objects and section heights inside the subreport are scaled with the same
            ' percentages.
            Dim subDoc As ReportDocument = doc.Subreports("Returns")
            Assert.Equal({70, 140, 2520, 350}, Box(Obj(subDoc, "ReturnReason")))
            Assert.Equal(560, Sec(subDoc, "DetailSection1").Height)
        End Using
        ' The source file stays as it was, and the output goes only to the New_ copy.
        Using doc As ReportDocument = Load(file)
            Assert.Equal({200, 400, 5000, 500}, Box(Obj(doc, "Title")))
        End Using
    End Sub

    <Fact>
    Public Sub Resize_DirectPercent_FontPercent_Paper_Orientation_ToChosenFolder()
        Dim file As String = Samples("Sales.rpt")(0)
        Dim outDir As String = Path.GetDirectoryName(Samples("Invoice.rpt")(0))
        Add(file)
        Register()
        C(Of RadioButton)("rdoDirectSet").Checked = True
        ' Separate percentages: 50% across and 200% down turn Title (200, 400, 5000, 500) into
        ' 400, 200, 2500 and 1000.
        C(Of NumericUpDown)("NumHorizontal").Value = 50
        C(Of NumericUpDown)("numVertical").Value = 200
        C(Of RadioButton)("rdoFontDirect").Checked = True
        ' With a direct font percentage of 50, font sizes are halved, for example 10 points become
        ' 5, whatever the width percentage is.
        C(Of NumericUpDown)("numFontZoom").Value = 50
        C(Of ComboBox)("cmbPaperSize").SelectedValue = PaperSize.PaperA3
        C(Of ComboBox)("cmbPaperOrient").SelectedIndex = 2
        ' With a manual output folder and an empty left prefix, the output is named Sales_x.rpt in
        ' the chosen folder, and no New_ copy is written.
        C(Of RadioButton)("rdoOutManual").Checked = True
        C(Of TextBox)("txtOutPath").Text = outDir
        C(Of TextBox)("txtPrefixLeft").Text = ""
        C(Of TextBox)("txtPrefixRight").Text = "_x"
        Resize(DialogResult.OK)
        Assert.False(IO.File.Exists(NewPath(file)))
        Using doc As ReportDocument = Load(Path.Combine(outDir, "Sales_x.rpt"))
            Assert.Equal({400, 200, 2500, 1000}, Box(Obj(doc, "Title")))
            Assert.Equal({8.0F, 5.0F}, {Obj(doc, "Title").Font.Size, Obj(doc, "AmountHeading").Font.Size})
            Assert.Equal(PaperSize.PaperA3, doc.PrintOptions.PaperSize)
            Assert.Equal(PaperOrientation.Landscape, doc.PrintOptions.PaperOrientation)
        End Using
    End Sub

    <Fact>
    Public Sub FontSize_NonNumberRefused_PointsAppliedToAllTextIncludingSubreport()
        Dim txt As TextBox = C(Of TextBox)("TxtPoint")
        txt.Text = "abc"
        Dim e As New CancelEventArgs
        ' A non-numeric point size is refused with a message, and Validating is cancelled so that
        ' focus stays on the box.
        Assert.Contains(": Please enter a numeric value.", Answering(DialogResult.OK, Sub() CallPrivate(m_frm, "TxtPoint_Validating", txt, e)))
        Assert.True(e.Cancel)

        Dim file As String = Samples("Sales.rpt")(0)
        Add(file)
        Register()
        C(Of RadioButton)("rdoFontSize").Checked = True
        txt.Text = "12"
        Resize(DialogResult.OK)
        Using doc As ReportDocument = Load(NewPath(file))
            ' With a point size set, every text object is given that size, including those in the
            ' subreport, and the title keeps its bold style.
            Assert.All({Obj(doc, "Title"), Obj(doc, "AmountHeading"), Obj(doc, "CustomerName"), Obj(doc.Subreports("Returns"), "ReturnTitle")},
                       Sub(o) Assert.Equal(12.0F, o.Font.Size))
            Assert.Equal(FontStyle.Bold, Obj(doc, "Title").Font.Style)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeFont_ReplacesNameSizeAndStyleOfTextObjects()
        Dim file As String = Samples("Sales.rpt")(0)
        Add(file)
        Register()
        ' Checking chkFont opens the font dialog, and cancelling it is the single dialog recorded.
        Assert.Equal({"Font: "}, Answering(DialogResult.Cancel, Sub() C(Of CheckBox)("chkFont").Checked = True))
        ' With no font chosen the resize stops before it starts, and the form is usable again.
        Assert.Equal(2, Resize(DialogResult.OK).Count)
        Assert.True(C(Of Control)("pnlBtn").Enabled AndAlso C(Of Control)("grpFnt").Enabled AndAlso Not C(Of Control)("pnlWait").Visible)
        Assert.Null(GetField(m_frm, "m_timer"))
        Answering(DialogResult.OK, Sub() Click(m_frm, "btnFont_Click", "btnFont"))
        ' The button text is set by hand to a font description after the dialog. The resize then
        ' applies that name, size and style to every text object.
        C(Of Button)("btnFont").Text = "DejaVu Sans,12pt,Bold"
        Resize(DialogResult.OK)
        ' The dialog's own font is still usable after the resize.
        Using g As Graphics = m_frm.CreateGraphics
            ' Measuring with the dialog's font would fail if the resize had disposed the Font
            ' object it shares.
            g.MeasureString("A", CType(GetField(m_frm, "m_fd"), FontDialog).Font)
        End Using
        Using doc As ReportDocument = Load(NewPath(file))
            For Each o As ReportObject In {Obj(doc, "Title"), Obj(doc, "CustomerName")}
                Assert.Equal({"DejaVu Sans", "12", "Bold"}, {o.Font.Name, o.Font.Size.ToString, o.Font.Style.ToString})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Sections_ListedForOneFile_NoneCheckedRefused_OnlyCheckedResized()
        Dim file As String = Samples("Sales.rpt")(0)
        Add(file)
        Register()
        C(Of RadioButton)("rdoBig1").Checked = True
        Dim lst As CheckedListBox = C(Of CheckedListBox)("lstSection")
        C(Of CheckBox)("chkSection").Checked = True
        ' With one file listed, checking chkSection fills the list with that report's section
        ' names in report order.
        Assert.Equal({"ReportHeaderSection1", "PageHeaderSection1", "DetailSection1", "ReportFooterSection1", "PageFooterSection1"}, lst.Items.Cast(Of String))
        ' With no section checked, the resize is refused and writes no output.
        Assert.Contains(Resize(DialogResult.OK), Function(s) s.Contains("Please select a section"))
        Assert.False(IO.File.Exists(NewPath(file)))
        lst.SetItemChecked(2, True)
        Resize(DialogResult.OK)
        ' A report that can no longer be read is reported, and the check is taken off.
        C(Of CheckBox)("chkSection").Checked = False
        ' The source is made unreadable after the resize, so the output checked below is the one
        ' made with only the detail section checked.
        IO.File.WriteAllText(file, "not a report")
        Assert.Single(Answering(DialogResult.OK, Sub() C(Of CheckBox)("chkSection").Checked = True))
        Assert.False(C(Of CheckBox)("chkSection").Checked)
        Using doc As ReportDocument = Load(NewPath(file))
            ' Only the detail section was checked, so its Amount object is scaled while Title and
            ' Subreport1 keep their source boxes. Compare Subreport1 at 1680, 9520, 2800 and 1680,
            ' which is 140% of these values, in the preset test.
            Assert.Equal({70, 5600, 2100, 350}, Box(Obj(doc, "Amount")))
            Assert.Equal({200, 400, 5000, 500}, Box(Obj(doc, "Title")))
            Assert.Equal({1200, 6800, 2000, 1200}, Box(Obj(doc, "Subreport1")))
            ' The report header keeps its source height of 1000, which the preset test scaled to
            ' 1400.
            Assert.Equal({1000, 840}, {Sec(doc, "ReportHeaderSection1").Height, Sec(doc, "DetailSection1").Height})
        End Using
    End Sub

    <Fact>
    Public Sub Resize_RefusesNoFileMissingFolderAndInvalidPrefixes()
        Dim file As String = Samples("Sales.rpt")(0)
        ' Each refusal must be the only dialog shown, with the caption "Select Error".
        Dim refused = Sub(msg As String) Assert.Equal({"Select Error: " & msg}, Resize(DialogResult.OK))
        Register()
        refused("Please select the converted file.")
        Add(file)
        C(Of RadioButton)("rdoOutManual").Checked = True
        ' A new GUID names a folder that does not exist.
        C(Of TextBox)("txtOutPath").Text = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        refused("Please select the output folder that exist.")
        C(Of RadioButton)("rdoOutAuto").Checked = True
        C(Of TextBox)("txtPrefixLeft").Text = "a/b"
        refused("This character can not be used in the file name.")
        C(Of TextBox)("txtPrefixLeft").Text = "New_"
        C(Of TextBox)("txtPrefixRight").Text = "c/d"
        refused("This character can not be used in the file name.")
        ' After every refusal the folder still holds only the source, and the status column stays
        ' empty.
        Assert.Equal({file}, Directory.GetFiles(Path.GetDirectoryName(file)))
        Assert.Equal("", Cell(0, 6))
    End Sub

    <Fact>
    Public Sub Resize_ExistingOutput_AskedOnlyWhenConfirming_NoKeepsFile()
        Dim file As String = Samples("Sales.rpt")(0)
        ' An existing output file holding text stands in the way of the New_ copy.
        IO.File.WriteAllText(NewPath(file), "old")
        Add(file)
        Register()
        C(Of CheckBox)("chkOverWrite").Checked = True
        ' With chkOverWrite checked, the resize asks before replacing, and answering No keeps the
        ' old text.
        Assert.Contains(Resize(DialogResult.No), Function(s) s.Contains("A file with the same name exist."))
        Assert.Equal("old", IO.File.ReadAllText(NewPath(file)))
        C(Of CheckBox)("chkOverWrite").Checked = False
        Assert.DoesNotContain(Resize(DialogResult.No), Function(s) s.Contains("A file with the same name exist."))
        ' Unchecked, it replaces the file without asking. The output now loads as a report, with
        ' Title's left at the source's 400 under the default settings.
        Assert.Equal(400, Obj(Load(NewPath(file)), "Title").Left)
    End Sub

    <Fact>
    Public Sub Resize_Unregistered_SavesNothingAndPreviewsFirstConvertedReport()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files)
        C(Of RadioButton)("rdoBig1").Checked = True
        ' Without registration the resize writes no files and offers a preview instead, which
        ' answering Yes opens.
        Dim seen As List(Of String) = Resize(DialogResult.Yes)
        Assert.Contains(seen, Function(s) s.Contains("Do you want to display a preview"))
        Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(files(0)), "New_*"))
        Assert.True(DirectCast(GetField(m_frm, "m_FrmCrViewer"), Form).Visible)
        Assert.Equal(400, Obj(DirectCast(Viewer("crvBefore").ReportSource, ReportDocument), "Title").Left)
        ' The viewer shows the source with Title at left 400 and the converted report at 560,
        ' which is 140% of 400.
        Assert.Equal(560, Obj(DirectCast(Viewer("crvAfter").ReportSource, ReportDocument), "Title").Left)
    End Sub
#End Region

#Region "Buttons"
    <Fact>
    Public Sub Preview_ShowsSelectedFileAndItsOutputOnceCompleted()
        ' With no rows, Preview shows only the connection question and loads nothing.
        Assert.Single(Preview())
        Assert.Null(Viewer("crvBefore").ReportSource)

        Dim file As String = Samples("Sales.rpt")(0)
        Add(file)
        Register()
        SelectOnly(0)
        Assert.Single(Preview())
        Assert.Equal(file, Caption(Viewer("crvBefore")))
        Assert.NotNull(Viewer("crvBefore").ReportSource)
        ' Before any resize the selected row has no output, so only the before-viewer gets a
        ' report.
        Assert.Null(Viewer("crvAfter").ReportSource)

        Resize(DialogResult.OK)
        SelectOnly(0)
        Assert.Single(Preview())
        ' After a completed resize, the after-viewer shows the New_ output of the same row.
        Assert.Equal(NewPath(file), Caption(Viewer("crvAfter")))
        Assert.NotNull(Viewer("crvAfter").ReportSource)
        Assert.True(DirectCast(GetField(m_frm, "m_FrmCrViewer"), Form).Visible)
    End Sub

    <Fact>
    Public Sub Preview_FileAddedAfterAResize_HasNoOutputToShow()
        Dim files() As String = Samples("Sales.rpt", "Invoice.rpt")
        Add(files(0))
        Register()
        Resize(DialogResult.OK)
        Add(files(1))
        Assert.Single(Preview())
        Assert.Equal(files(1), Caption(Viewer("crvBefore")))
        ' A row added after the resize has no output of its own, so the after-viewer stays empty.
        Assert.Null(Viewer("crvAfter").ReportSource)
    End Sub

    <Fact>
    Public Sub OpenDir_MissingFolder_SaysNotFound()
        C(Of TextBox)("txtOutPath").Text = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        ' The folder button checks that the path exists and reports a missing folder in a dialog.
        Assert.Equal({"Confirmation: The selected folder can not be found."}, Answering(DialogResult.OK, Sub() Click(m_frm, "btnOutOpen_Click", "btnOutOpen")))
    End Sub

    <Fact>
    Public Sub Register_WrongKeyRefused_SavedSettingsRestoreRegistration()
        ' The typed text "wrong" goes into the registration dialog's text box. The refusal keeps
        ' the button visible and writes no settings file.
        Dim seen As List(Of String) = Answering(DialogResult.OK, Sub() Click(m_frm, "btnCredit_Click", "btnCredit"), "wrong")
        Assert.Contains("Confirmation: License key is incorrect.", seen)
        Assert.True(C(Of Button)("btnCredit").Visible)
        Assert.False(File.Exists(IniPath))

        C(Of TextBox)("txtPrefixLeft").Text = "Saved_"
        SetField(m_frm, "m_strPassword", "pass1")
        ' IniFileWrite saves the prefix text and the password, and the file holds no plain copy of
        ' the password.
        Assert.True(CBool(CallPrivate(m_frm, "IniFileWrite")))
        Assert.DoesNotContain("pass1", File.ReadAllText(IniPath))
        ' A form started afterwards reads the file: it is registered and gets back both the prefix
        ' and the password.
        Using frm As FrmCrResizer = Started(Of FrmCrResizer)()
            Assert.False(Ctl(Of Button)(frm, "btnCredit").Visible)
            Assert.Equal("Saved_", Ctl(Of TextBox)(frm, "txtPrefixLeft").Text)
            Assert.Equal("pass1", GetField(frm, "m_strPassword"))
        End Using
        File.Delete(IniPath)
    End Sub

    <Fact>
    Public Sub AboutAndHelp()
        Assert.Contains(Answering(DialogResult.OK, Sub() Click(m_frm, "btnVersion_Click", "btnVersion")),
                        Function(s) s.Contains("Crystal Report Resizer") AndAlso s.Contains("Version 1.0"))
        Dim help As String = Path.Combine("Help", Path.GetFileNameWithoutExtension(Application.ExecutablePath), "index.htm")
        Dim seen As List(Of String) = Answering(DialogResult.OK, Sub() Click(m_frm, "btnHelp_Click", "btnHelp"))
        ' Where the help file is missing, the message ends with the path it looked for, built from
        ' the executable's name.
        Assert.Contains(seen, Function(s) s.Contains("Help file can not be found.") AndAlso s.EndsWith(help))
        Assert.True(File.Exists(InRepo("002_CrystalReportResizerEng", "src", "bin", "Debug", "net48", "Help", "CrystalReportResizerEng", "index.htm")))
    End Sub

    <Fact>
    Public Sub Exit_AfterUnregisteredPreview_ClosesWithoutError()
        Add(Samples("Sales.rpt"))
        Resize(DialogResult.Yes)
        Assert.NotNull(GetField(m_frm, "m_FrmCrViewer"))
        ' An error while closing would otherwise end the whole test process.
        Dim errors As New List(Of Exception)
        ' Errors raised on the UI thread while closing are collected here and then checked to be
        ' empty.
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, onError
        Try
            Assert.Empty(Answering(DialogResult.OK, Sub() Click(m_frm, "btnClose_Click", "btnClose")))
        Finally
            RemoveHandler Application.ThreadException, onError
        End Try
        Assert.Empty(errors)
        ' Closing may leave the form hidden or disposed, and either one passes.
        Assert.True(m_frm.IsDisposed OrElse Not m_frm.Visible)
    End Sub
#End Region
End Class
