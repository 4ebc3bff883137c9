' This partial form class sorts and copies the result grid, saves and loads its settings file, and
' analyses one report file per grid row. AnalyzeSub loads the file twice: once as a .NET
' ReportDocument, which AnalyzeObjects walks, and once through the CRAXDDRT application, which is
' handed to AnalyzeReport. Both passes add into the shared m_dcmColCnt array, indexed by m_ColIdx,
' and AnalyzeSub then writes those counts, page setup and file properties into the row. The shared
' flag m_blnCancel stops the walk once the user answers No to an error prompt. The grid handlers
' do nothing while m_blnEventEnabled is false.
Imports System.IO
Imports System.Net
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports dso = DSOFile
Imports cr = CRAXDDRT

Partial Public Class FrmCrAnalyzer
    Inherits System.Windows.Forms.Form

    'Global Variable definition

    Private Sub Grd_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Grd.ColumnClick
        If Not Me.m_blnEventEnabled Then Return

        ' Each row gets a text key that sorts in the wanted order, and the rows are re-added in
        ' key order, so a sort is always ascending. SortedList.Add throws on a duplicate key, and
        ' that error is not caught here.
        Cursor.Current = Cursors.WaitCursor
        Dim sl As New SortedList(Of String, ListViewItem)
        Dim strCopy As String
        For Ii As Integer = 0 To Me.Grd.Items.Count - 1
            Select Case CType(e.Column, m_ColIdx)
                ' Text columns compare their cell text as it is, using the default string
                ' comparer.
                Case m_ColIdx.Nm, m_ColIdx.Ppi, m_ColIdx.St, m_ColIdx.Ed, m_ColIdx.Sts, m_ColIdx.Cmt
                    strCopy = Me.Grd.Items(Ii).SubItems(e.Column).Text
                Case m_ColIdx.DtCre, m_ColIdx.DtUpd
                    ' Dates sort by their value, written year first. A blank sorts first, as a
                    ' blank number does.
                    If Me.Grd.Items(Ii).SubItems(e.Column).Text.Trim = String.Empty Then
                        ' Fourteen spaces have the same width as the yyyyMMddHHmmss form, and a
                        ' space sorts before any digit.
                        strCopy = Space(14)
                    Else
                        ' CDate parses the cell text with the current culture, which is also the
                        ' form in which AnalyzeSub writes these cells.
                        strCopy = CDate(Me.Grd.Items(Ii).SubItems(e.Column).Text).ToString("yyyyMMddHHmmss")
                    End If
                Case Else
                    ' Every other column is numeric. CDec reads a grouped value such as "1,234" as
                    ' 1234, and the value is padded on the left to 10 characters. For example, "9"
                    ' becomes nine spaces and 9, which sorts before eight spaces and 10. A value
                    ' longer than 10 characters is not padded.
                    If Me.Grd.Items(Ii).SubItems(e.Column).Text.Trim = String.Empty Then
                        strCopy = Space(10)
                    Else
                        strCopy = CDec(Me.Grd.Items(Ii).SubItems(e.Column).Text).ToString.PadLeft(10)
                    End If
            End Select
            ' A tab and the file name are appended as a tie-breaker, so rows with equal values
            ' stay distinct and fall into name order.
            strCopy &= vbTab & Grd.Items(Ii).SubItems(m_ColIdx.Nm).Text
            sl.Add(strCopy, Me.Grd.Items(Ii))
        Next
        With Me.Grd
            ' BeginUpdate holds back repainting while every row is removed and re-added in key
            ' order.
            .BeginUpdate()
            .Items.Clear()
            For Ii As Integer = 0 To sl.Count - 1
                .Items.Add(sl.Values(Ii))
            Next
            Call GrdRenumber(0)
            .EndUpdate()
        End With
        sl.Clear()
        sl = Nothing
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The copy menu items also call this handler, passing themselves as sender. Mode 1 copies
    ''' every row and mode 2 copies only the selected rows.
    ''' </summary>
    Private Sub Grd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd.KeyDown
        'copy to clipboard while keydown or selected KeyEvent in contextmenu
        If Not Me.m_blnEventEnabled Then Return

        Dim intMode As Integer = 0
        ' Ctrl+Alt+C must be tested first, because the Ctrl+C test below would also match when Alt
        ' is held.
        If sender Is Me.tsmCopyAll OrElse (e.KeyCode = Keys.C AndAlso e.Control AndAlso e.Alt) Then
            intMode = 1
        ElseIf sender Is Me.tsmCopySelection OrElse (e.KeyCode = Keys.C AndAlso e.Control) Then
            intMode = 2
        End If
        If intMode = 0 Then Return

        ' The output is tab-separated with CRLF line ends, and the column headers come first. In
        ' mode 2 with nothing selected, only the header line is copied.
        Dim strWk As String = String.Empty
        For Ii As Integer = 0 To Me.Grd.Columns.Count - 1
            If Ii > 0 Then strWk &= vbTab
            strWk &= Me.Grd.Columns(Ii).Text
        Next
        strWk &= vbCrLf
        For Ii As Integer = 0 To Me.Grd.Items.Count - 1
            If intMode = 1 OrElse Me.Grd.SelectedIndices.Contains(Ii) Then
                For Jj As Integer = 0 To Me.Grd.Columns.Count - 1
                    If Jj > 0 Then strWk &= vbTab
                    strWk &= Me.Grd.Items(Ii).SubItems(Jj).Text
                Next
                strWk &= vbCrLf
            End If
        Next
        Clipboard.SetText(strWk)
    End Sub

    ''' <summary>
    ''' Writes one value per line in a fixed order: check string, server, database, user, password,
    ''' width, height, dialog folder. IniFileRead reads them back by line index, so both methods
    ''' must keep the same order. On any error it shows the path and returns False.
    ''' </summary>
    Private Function IniFileWrite() As Boolean
        Dim strFilePath As String = String.Empty

        Try
            strFilePath = Path.Combine(Application.StartupPath _
                                      , Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
            Using sw As New StreamWriter(strFilePath, False)
                ' IniFileRead rejects the file when decrypting this line with the current host
                ' name does not give m_ChekString back.
                sw.WriteLine(Me.GetEncryptString(Me.m_ChekString, Dns.GetHostName))
                sw.WriteLine(Me.m_strSvrName)
                sw.WriteLine(Me.m_strDbName)
                sw.WriteLine(Me.m_strUsrName)
                ' The password is encrypted for the current user, so the file does not show it.
                sw.WriteLine(Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Me.m_strPassword), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser)))
                ' A maximized window is saved as "0", which IniFileRead turns back into Maximized.
                ' A minimized window saves the default size, so it reopens at a normal size.
                Select Case Me.WindowState
                    Case FormWindowState.Maximized
                        sw.WriteLine("0")
                        sw.WriteLine("0")
                    Case FormWindowState.Normal
                        sw.WriteLine(Me.Width)
                        sw.WriteLine(Me.Height)
                    Case FormWindowState.Minimized
                        sw.WriteLine(Me.DefaultSize.Width)
                        sw.WriteLine(Me.DefaultSize.Height)
                End Select

                ' An empty line keeps the eight-line layout when there is no file dialog.
                If Me.m_ofd Is Nothing Then
                    sw.WriteLine(String.Empty)
                Else
                    sw.WriteLine(m_ofd.InitialDirectory)
                End If
                sw.Close()
            End Using
            Return True
        Catch ex As Exception
            MsgBox("It failed to write configuration file." & vbCrLf & strFilePath, MsgBoxStyle.OkOnly, "Confirmation")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no settings file exists yet, after showing the caution form, so the
    ''' program starts with its defaults. It returns False when the check line does not match, or
    ''' when any line is missing or fails to parse, since that error is caught. Values assigned
    ''' before such a failure stay changed.
    ''' </summary>
    Private Function IniFileRead() As Boolean
        Dim strFilePath As String = String.Empty

        Try
            strFilePath = Path.Combine(Application.StartupPath _
                                  , Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
            If Not File.Exists(strFilePath) Then
                Using Caution As New FrmCaution
                    Caution.ShowDialog()
                    Caution.Dispose()
                End Using
                Return True
            End If

            Dim lineofINI() As String = File.ReadAllLines(strFilePath)
            If Me.GetDecryptString(lineofINI(0), Dns.GetHostName) <> Me.m_ChekString Then Return False

            Me.m_strSvrName = lineofINI(1)
            Me.m_strDbName = lineofINI(2)
            Me.m_strUsrName = lineofINI(3)
            Try
                ' ProtectedData with CurrentUser only unprotects data that the same Windows user
                ' protected.
                Me.m_strPassword = System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(lineofINI(4)), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
            Catch ex As Exception
                ' A password that an earlier version saved as plain text is taken as it is, and is
                ' encrypted at the next save.
                Me.m_strPassword = lineofINI(4)
            End Try
            If lineofINI(5) = "0" Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.Width = CInt(lineofINI(5))
                Me.Height = CInt(lineofINI(6))
            End If
            ' An empty line leaves the dialog's folder as it is.
            If lineofINI(7) <> String.Empty Then Me.m_ofd.InitialDirectory = lineofINI(7)
            ' The credit button and menu item are hidden only after the settings have loaded
            ' without error.
            Me.btnCredit.Visible = False
            Me.tsmCredit.Visible = False

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counts each report object by kind in m_dcmColCnt and recurses into subreports, so their
    ''' objects, tables and fields add to the same totals. Counts are only ever added, so the caller
    ''' must clear the array first. An error on one object or section asks the user whether to
    ''' continue, and answering No sets m_blnCancel.
    ''' </summary>
    Private Sub AnalyzeObjects(ByRef Doc As ReportDocument)
        If Me.m_blnCancel Then Return

        For Each scCr As Section In Doc.ReportDefinition.Sections
            Try
                ' m_blnCancel is checked at every loop level. A Return inside a subreport call
                ' ends only that level, and the outer loops stop at their next check. After a
                ' cancel, the table and data-definition counts below are skipped.
                If Me.m_blnCancel Then Return
                For Each coCr As ReportObject In scCr.ReportObjects
                    Try
                        If Me.m_blnCancel Then Return

                        Select Case coCr.Kind
                            Case ReportObjectKind.LineObject
                                Dim loWk As LineObject = CType(coCr, LineObject)
                                Me.m_dcmColCnt(m_ColIdx.Line) += 1
                                ' A line that ends in a different section from its own spans
                                ' sections and is also counted as LineS.
                                If loWk.EndSectionName <> scCr.Name Then
                                    Me.m_dcmColCnt(m_ColIdx.LineS) += 1
                                End If
                                ' Equal left and right means vertical, and equal top and bottom
                                ' means horizontal. A diagonal line counts only toward Line.
                                If loWk.Left = loWk.Right Then
                                    RefreshSts("Vertical line:" & loWk.Name)
                                    Me.m_dcmColCnt(m_ColIdx.LineV) += 1
                                ElseIf loWk.Top = loWk.Bottom Then
                                    RefreshSts("horizontal line:" & loWk.Name)
                                    Me.m_dcmColCnt(m_ColIdx.LineH) += 1
                                End If
                                loWk = Nothing
                            Case ReportObjectKind.BoxObject
                                RefreshSts("BoxObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Box) += 1
                            Case ReportObjectKind.TextObject
                                RefreshSts("TextObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Txt) += 1
                            Case ReportObjectKind.FieldHeadingObject
                                RefreshSts("FieldHeadingObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Fix) += 1
                            Case ReportObjectKind.FieldObject
                                RefreshSts("FieldObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Fil) += 1
                            Case ReportObjectKind.SubreportObject
                                Dim soWk As SubreportObject = CType(coCr, SubreportObject)
                                RefreshSts("SubreportObject:" & soWk.Name)
                                Me.m_dcmColCnt(m_ColIdx.SRpt) += 1
                                Dim rdStmp As ReportDocument = Nothing
                                Dim exSub As Exception = Nothing
                                ' The subreport is fetched up to four times (Ii from 0 to 3). Only
                                ' the last error is kept, and it is rethrown so the object-level
                                ' handler prompts the user.
                                For Ii As Integer = 0 To 3
                                    Try
                                        rdStmp = Doc.Subreports.Item(soWk.SubreportName)
                                        exSub = Nothing
                                        Exit For
                                    Catch ex As Exception
                                        exSub = ex
                                    End Try
                                Next
                                If exSub IsNot Nothing Then Throw exSub
                                Call AnalyzeObjects(rdStmp)
                                soWk = Nothing
                                rdStmp = Nothing
                            Case ReportObjectKind.BlobFieldObject
                                RefreshSts("BlobFieldObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.BFil) += 1
                            Case ReportObjectKind.ChartObject
                                RefreshSts("ChartObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Chart) += 1
                            Case ReportObjectKind.CrossTabObject
                                RefreshSts("CrossTabObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Cros) += 1
                            Case ReportObjectKind.MapObject
                                RefreshSts("MapObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Map) += 1
                            Case ReportObjectKind.OlapGridObject
                                RefreshSts("OlapGridObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Olap) += 1
                            Case ReportObjectKind.PictureObject
                                RefreshSts("PictureObject:" & coCr.Name)
                                Me.m_dcmColCnt(m_ColIdx.Pic) += 1
                        End Select
                        ' All counts every object whose handling did not throw, including kinds
                        ' not listed above.
                        Me.m_dcmColCnt(m_ColIdx.All) += 1
                    Catch ex As Exception
                        ' Yes moves on to the next object. No sets m_blnCancel, and the walk stops
                        ' at its next check.
                        If MsgBox(ex.Message _
               & vbCrLf & "Documrent:" & Doc.Name _
               & vbCrLf & "Section:" & scCr.Name _
               & vbCrLf & "Object:" & coCr.Name _
                           & vbCrLf & "Do you want to continue this still processing?" _
                           & vbCrLf, MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                            Me.m_blnCancel = True
                        End If
                    End Try
                Next
                RefreshSts("Section:" & scCr.Name)
                ' Sec counts only sections whose object loop did not throw.
                Me.m_dcmColCnt(m_ColIdx.Sec) += 1
            Catch ex As Exception
                If MsgBox(ex.Message _
           & vbCrLf & "Documrent:" & Doc.Name _
                       & vbCrLf & "Section:" & scCr.Name _
                       & vbCrLf & "Do you want to continue this still processing?" _
                       & vbCrLf, MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                    Me.m_blnCancel = True
                End If
            End Try
        Next

        ' Tables are counted per document, so each subreport adds its own tables and fields to
        ' these totals.
        Me.m_dcmColCnt(m_ColIdx.Tbl) += Doc.Database.Tables.Count
        For Each tblCr As Table In Doc.Database.Tables
            RefreshSts("Table:" & tblCr.Name)
            Me.m_dcmColCnt(m_ColIdx.TblMem) += tblCr.Fields.Count
        Next
        Me.m_dcmColCnt(m_ColIdx.Grp) += Doc.DataDefinition.Groups.Count
        Me.m_dcmColCnt(m_ColIdx.Sort) += Doc.DataDefinition.SortFields.Count
        Me.m_dcmColCnt(m_ColIdx.FilFmr) += Doc.DataDefinition.FormulaFields.Count
        Me.m_dcmColCnt(m_ColIdx.FilPrm) += Doc.DataDefinition.ParameterFields.Count
        Me.m_dcmColCnt(m_ColIdx.FilSum) += Doc.DataDefinition.RunningTotalFields.Count
        Me.m_dcmColCnt(m_ColIdx.FilSql) += Doc.DataDefinition.SQLExpressionFields.Count

    End Sub

    ''' <summary>
    ''' Analyses the file named in the row's Nm cell and fills that row. GrdRenumber is marshalled
    ''' to the grid's thread with Invoke. The report objects are released whether or not the
    ''' analysis fails.
    ''' </summary>
    Private Sub AnalyzeSub(ByVal intRow As Integer)
        Try
            Me.m_blnCancel = False
            ' St, Ed, Sts and Cmt hold start time, end time, status and error text.
            GrdSetText(intRow, m_ColIdx.St, Now.ToString("HH:mm:ss"))
            GrdSetText(intRow, m_ColIdx.Ed, String.Empty)
            GrdSetText(intRow, m_ColIdx.Sts, "During the analysis")
            GrdSetText(intRow, m_ColIdx.Cmt, String.Empty)
            ' The array must be cleared here because AnalyzeObjects only ever adds to it.
            Array.Clear(Me.m_dcmColCnt, 0, Me.m_dcmColCnt.Length)

            Dim strFilePath As String = GrdGetText(intRow, m_ColIdx.Nm)
            Dim Doc As New ReportDocument
            Dim rd As cr.Report = Nothing
            Try
                RefreshSts("It is being read the file:" & strFilePath)
                Doc.Load(strFilePath)

                Call AnalyzeObjects(Doc)

                ' The same file is opened a second time through the CRAXDDRT application, and the
                ' report is passed to AnalyzeReport as both of its arguments.
                rd = Me.m_CRApp.OpenReport(strFilePath, 1)
                Call AnalyzeReport(rd, rd)

                ' Every index from Tbl to the end of the array is written, so the count columns
                ' must follow Tbl in m_ColIdx. Zero counts are not written. The "#,##0" format
                ' shows 1234 as "1,234", which the column sort parses back with CDec.
                For Ii As Integer = m_ColIdx.Tbl To Me.m_dcmColCnt.Length - 1
                    If Me.m_dcmColCnt(Ii) > 0 Then
                        GrdSetText(intRow, Ii, Me.m_dcmColCnt(Ii).ToString("#,##0"))
                    End If
                Next

                ' FrmRto is FrmCmt as a percentage of FrmCode, for example 6 of 8 gives
                ' 75.00. A zero base shows 100.00 and avoids division by zero.
                If Me.m_dcmColCnt(m_ColIdx.FrmCode) = 0 Then
                    GrdSetText(intRow, m_ColIdx.FrmRto, "100.00")
                Else
                    GrdSetText(intRow, m_ColIdx.FrmRto, ((Me.m_dcmColCnt(m_ColIdx.FrmCmt) / Me.m_dcmColCnt(m_ColIdx.FrmCode)) * 100).ToString("##0.00"))
                End If

                'Get the page margin property
                Dim strPageSize As String = String.Empty
                ' The default paper size falls back to the default printer's paper kind, marked
                ' "(Default)".
                If Doc.PrintOptions.PaperSize = PaperSize.DefaultPaperSize Then
                    strPageSize = Me.m_defPrt.PrinterSettings.DefaultPageSettings.PaperSize.Kind.ToString & "(Default)"
                Else
                    strPageSize = Doc.PrintOptions.PaperSize.ToString
                End If
                ' Keeps the text after the last dot, upper-cases it and removes "PAPER". For
                ' example, "PaperA4" becomes "A4", and "A4(Default)" becomes "A4(DEFAULT)".
                strPageSize = strPageSize.Split("."c).Last().ToUpper.Replace("PAPER", "")

                Dim strPaperOrientation As String = String.Empty
                If Doc.PrintOptions.PaperOrientation = PaperOrientation.DefaultPaperOrientation Then
                    If Me.m_defPrt.PrinterSettings.DefaultPageSettings.Landscape Then
                        strPaperOrientation = "Horizonral(Default)"
                    Else
                        strPaperOrientation = "Vartical(Default)"
                    End If
                ElseIf Doc.PrintOptions.PaperOrientation = PaperOrientation.Landscape Then
                    strPaperOrientation = "Horizonral"
                Else
                    strPaperOrientation = "Vartical"
                End If
                GrdSetText(intRow, m_ColIdx.Ppi, strPageSize & "/" & strPaperOrientation)
                ' The margins are in twips, and 567 twips make about one centimetre, so 1134 shows
                ' as "2.00".
                Call Me.GrdSetText(intRow, m_ColIdx.PmUp, (Doc.PrintOptions.PageMargins.topMargin / 567).ToString("#,##0.00"))
                Call Me.GrdSetText(intRow, m_ColIdx.PmDw, (Doc.PrintOptions.PageMargins.bottomMargin / 567).ToString("#,##0.00"))
                Call Me.GrdSetText(intRow, m_ColIdx.PmLt, (Doc.PrintOptions.PageMargins.leftMargin / 567).ToString("#,##0.00"))
                Call Me.GrdSetText(intRow, m_ColIdx.PmRt, (Doc.PrintOptions.PageMargins.rightMargin / 567).ToString("#,##0.00"))

                'Get the file property
                GrdSetText(intRow, m_ColIdx.DtCre, File.GetCreationTime(strFilePath).ToString)
                GrdSetText(intRow, m_ColIdx.DtUpd, File.GetLastWriteTime(strFilePath).ToString)
                'Get the cr property
                Dim DocProp As New dso.OleDocumentPropertiesClass
                ' DSOFile opens the file read-only when there is no write access. It is closed
                ' without saving after the revision number and total edit time are read.
                DocProp.Open(strFilePath, True, dso.dsoFileOpenOptions.dsoOptionOpenReadOnlyIfNoWriteAccess)
                GrdSetText(intRow, m_ColIdx.EdtCnt, DocProp.SummaryProperties.RevisionNumber)
                GrdSetText(intRow, m_ColIdx.TtlTm, CStr(DocProp.SummaryProperties.TotalEditTime))
                DocProp.Close(False)
                DocProp = Nothing

                GrdSetText(intRow, m_ColIdx.Ed, Now.ToString("HH:mm:ss"))
                GrdSetText(intRow, m_ColIdx.Sts, "Completion")
                GrdSetText(intRow, m_ColIdx.Cmt, String.Empty)
                RefreshSts("Has completed.""" & GrdGetText(intRow, m_ColIdx.Nm) & """")
            Catch ex As Exception
                GrdSetText(intRow, m_ColIdx.Cmt, ex.Message)
            End Try
            Me.m_CRApp.CanClose()
            rd = Nothing

            ' The ReportDocument is closed and disposed for each file.
            Doc.Close()
            Doc.Dispose()
            Doc = Nothing

            Call Grd.Invoke(New Action(Sub() GrdRenumber(0)))
        Catch ex As Exception
            ' The flag is set back to true so that the grid handlers, which return early while it
            ' is false, respond again.
            GrdSetText(intRow, m_ColIdx.Cmt, ex.Message)
            Me.m_blnEventEnabled = True
        End Try

    End Sub


End Class
