' Event handlers for the resizer form: buttons and menu items for preview, resize, license entry,
' version, help and close, plus the output folder, the font choice, option toggles, file drops and
' column sorting of the file grid. A resize starts in btnReSize_Click, which checks the input,
' copies the settings into fields, locks the controls and starts a background thread on
' ReSizeMain. ReSizeMain selects each grid row in turn and calls ReSizeRow, then hands ReSize_End
' to the UI thread to unlock the form and report. The shared flag m_blnEventEnabled makes the
' other handlers return at once while a run or a dialog is active. In the grid, column 1 holds the
' source path, column 4 the start time, column 5 the end time, column 6 the status text and column
' 7 the message.
Partial Public Class FrmCrResizer
    Inherits System.Windows.Forms.Form

#Region "Button"

    ''' <summary>
    ''' Previews the source report of the first selected row, or passes empty paths when nothing is
    ''' selected. Connection details come from FrmCrConnect unless its chk1 box is checked; in that
    ''' case the stored values are reused without asking.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click, tsmPreview.Click
        ' m_blnEventEnabled guards against re-entry while a handler or the conversion is running.
        ' Finally restores it on every exit, including the Exit Sub when the dialog is cancelled.
        If m_blnEventEnabled = False Then Exit Sub
        Try
            m_blnEventEnabled = False

            ' The connection form is created once and kept, so its checkbox state and text persist
            ' from one preview to the next.
            If m_FrmCrConnect Is Nothing Then m_FrmCrConnect = New FrmCrConnect
            If m_FrmCrConnect.chk1.Checked = False Then
                With m_FrmCrConnect
                    .txtSvrName.Text = m_strSvrName
                    .txtDbName.Text = m_strDbName
                    .txtUsrName.Text = m_strUsrName
                    .txtPassword.Text = m_strPassword
                    ' The stored fields are shown in the dialog and copied back only on OK, so a
                    ' cancel keeps the earlier values.
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        m_strSvrName = .txtSvrName.Text
                        m_strDbName = .txtDbName.Text
                        m_strUsrName = .txtUsrName.Text
                        m_strPassword = .txtPassword.Text
                    Else
                        ' Cancel abandons the preview; the Finally block still re-enables events.
                        Exit Sub
                    End If
                End With
            End If

            'Preview
            If m_FrmCrViewer Is Nothing Then m_FrmCrViewer = New FrmCrViewerRiz

            If Grd.SelectedIndices.Count = 0 Then
                m_FrmCrViewer.Preview(String.Empty, String.Empty, m_strSvrName.Trim, m_strDbName.Trim, m_strUsrName.Trim, m_strPassword.Trim, Nothing)
            Else
                Dim strOldPath As String = Grd.SelectedItems(0).SubItems(1).Text
                Dim strNewPath As String = String.Empty
                ' Only rows that ReSizeRow marked "Completion" get an output path from
                ' GetFileNewPath; any other row previews its source alone.
                If Grd.SelectedItems(0).SubItems(6).Text = "Completion" Then
                    strNewPath = GetFileNewPath(strOldPath)
                End If
                ' The connection strings are trimmed at each use, while the stored fields keep
                ' whatever spaces were typed.
                m_FrmCrViewer.Preview(strOldPath, strNewPath, m_strSvrName.Trim, m_strDbName.Trim, m_strUsrName.Trim, m_strPassword.Trim, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_blnEventEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Validates the options, then copies them into fields that ReSizeRow reads from the worker
    ''' thread (paper size, orientation, overwrite and the new font). Controls are locked before the
    ''' thread starts. Any validation failure exits before anything is locked or the flag is
    ''' cleared.
    ''' </summary>
    Private Sub btnReSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSize.Click, tsmResize.Click
        If m_blnEventEnabled = False Then Exit Sub
        Try
            ' An empty grid stops the run with a prompt, before any state is changed.
            If Grd.Items.Count = 0 Then
                Grd.Select()
                System.Windows.Forms.MessageBox.Show("Please select the converted file.", "Select Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The output folder is only checked when manual output is chosen.
            If rdoOutManual.Checked AndAlso System.IO.Directory.Exists(txtOutPath.Text) = False Then
                txtOutPath.Select()
                txtOutPath.SelectAll()
                System.Windows.Forms.MessageBox.Show("Please select the output folder that exist.", "Select Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Each affix box is tested against the characters the platform forbids in file names;
            ' an empty box passes.
            If txtPrefixLeft.Text <> String.Empty AndAlso txtPrefixLeft.Text.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) >= 0 Then
                txtPrefixLeft.Select()
                txtPrefixLeft.SelectAll()
                System.Windows.Forms.MessageBox.Show("This character can not be used in the file name.", "Select Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
            If txtPrefixRight.Text <> String.Empty AndAlso txtPrefixRight.Text.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) >= 0 Then
                txtPrefixRight.Select()
                txtPrefixRight.SelectAll()
                System.Windows.Forms.MessageBox.Show("This character can not be used in the file name.", "Select Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When section limiting is on, at least one section must be checked in the list.
            If chkSection.Checked AndAlso lstSection.CheckedIndices.Count = 0 Then
                lstSection.Select()
                System.Windows.Forms.MessageBox.Show("Please select a section of the target one or more.", "Select Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Button2 (Cancel) is the default, so pressing Enter does not start the run.
            If System.Windows.Forms.MessageBox.Show("Can I start the process?", "Confirmation", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Question, Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' The controls stay locked and the timer runs until ReSize_End, or the Catch below,
            ' undoes these steps.
            m_blnEventEnabled = False
            pnlWait.Visible = True
            ' The timer fires at once and then every 100 ms on a thread-pool thread, with the form
            ' as its state object.
            m_timer = New System.Threading.Timer(m_timerDelegate, Me, 0, 100)
            pnlBtn.Enabled = False
            grpCtl.Enabled = False
            grpFnt.Enabled = False
            grpSec.Enabled = False
            grpOut.Enabled = False
            cmsBtn.Enabled = False

            ' The font is rebuilt by parsing btnFont.Text, which btnFont_Click writes as
            ' "Name,Sizept" followed by optional ",Bold", ",Italic" and ",Underline". For example,
            ' "Name,10.5pt,Bold,Italic" splits into four parts and gives a 10.5-point font with
            ' Bold Or Italic.
            If chkFont.Checked Then
                'フォント
                If Not m_fntNew Is Nothing Then
                    ' Any earlier font, including the clone made in btnFont_Click, is disposed
                    ' before it is replaced.
                    m_fntNew.Dispose()
                    m_fntNew = Nothing
                End If
                ' Nothing on an enum is zero, which is FontStyle.Regular, so the flags below are
                ' ORed onto regular.
                Dim fntStyle As System.Drawing.FontStyle = Nothing
                Dim fntWork() As String = btnFont.Text.Split(",")
                If Array.IndexOf(fntWork, "Bold") <> -1 Then fntStyle = fntStyle Or System.Drawing.FontStyle.Bold
                If Array.IndexOf(fntWork, "Italic") <> -1 Then fntStyle = fntStyle Or System.Drawing.FontStyle.Italic
                If Array.IndexOf(fntWork, "Underline") <> -1 Then fntStyle = fntStyle Or System.Drawing.FontStyle.Underline
                ' Element 0 is the font name, and element 1 is the size once "pt" is removed, so
                ' "10.5pt" becomes 10.5.
                m_fntNew = New System.Drawing.Font(fntWork(0), CSng(fntWork(1).Replace("pt", "")), fntStyle)
            Else
                m_fntNew = Nothing
            End If

            '倍率設定
            m_dblZoomW = CDbl(NumHorizontal.Value / 100)
            ' Both spin boxes hold percentages, so 150 gives a factor of 1.5 and 80 gives 0.8.
            m_dblZoomH = CDbl(numVertical.Value / 100)

            '用紙
            m_intPaperSize = CInt(cmbPaperSize.SelectedValue)
            ' Index 0 falls to Case Else, and -1 fails the m_intPaperOrient > 0 test in ReSizeRow,
            ' so each report keeps its own orientation.
            Select Case cmbPaperOrient.SelectedIndex
                Case 1
                    m_intPaperOrient = CrystalDecisions.Shared.PaperOrientation.Portrait
                Case 2
                    m_intPaperOrient = CrystalDecisions.Shared.PaperOrientation.Landscape
                Case Else
                    m_intPaperOrient = -1
            End Select

            '上書設定
            m_blnOverWrite = chkOverWrite.Checked

            '初期化
            m_blnCancel = False
            ' ReSizeRow sets m_strErrMsgAll for each failing row, and ReSize_End tests it to
            ' choose the final message.
            m_strErrMsgAll = String.Empty
            ' Cleared so that a sample from an earlier run cannot be shown; ReSizeRow fills it
            ' from row 0 only in unlicensed mode.
            m_RptDocSample = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Grd.Select()

            RefreshSts("in preparation...")

            ' The work runs off the UI thread so the form stays responsive, and grid changes must
            ' therefore go through Invoke. IsBackground lets the process exit even if the thread
            ' is still running.
            Dim thReSize As New System.Threading.Thread(AddressOf ReSizeMain) With {.IsBackground = True}
            thReSize.Start()

        Catch ex As Exception
            MsgBox(ex.Message)
            ' This only runs when an exception occurs before the thread starts, in which case
            ' ReSize_End will never undo the locking above or re-enable events, so it is done here.
            If m_timer IsNot Nothing Then m_timer.Dispose()
            m_timer = Nothing
            pnlWait.Visible = False
            pnlBtn.Enabled = True
            grpCtl.Enabled = True
            grpFnt.Enabled = True
            grpSec.Enabled = True
            grpOut.Enabled = True
            cmsBtn.Enabled = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            m_blnEventEnabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and handles the rows one at a time, in current grid order.
    ''' ReSizeRow catches its own exceptions, so one failing row does not end the loop.
    ''' </summary>
    Private Sub ReSizeMain()
        For intRow As Integer = 0 To Grd.Items.Count - 1
            ' The selection is cleared first so that only the current row is selected once it is
            ' added.
            Grd.Invoke(New Action(Of Windows.Forms.Control)(Sub(ctl) Grd.SelectedIndices.Clear()), New Object() {Grd})
            ' Invoke is synchronous and runs on the UI thread, as the ListView requires, so the
            ' row is selected before ReSizeRow begins.
            Grd.Invoke(New Action(Of Integer)(Sub(idx) Grd.SelectedIndices.Add(idx)), New Object() {intRow})
            ReSizeRow(intRow)
        Next
        ' Invoke waits until ReSize_End returns, including its message boxes, and then the thread
        ' ends.
        Invoke(New Action(Of Windows.Forms.Control)(AddressOf ReSize_End), New Object() {Me})
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, undoes the locking done in btnReSize_Click and reports the result. A
    ''' non-empty m_strErrMsgAll means at least one row failed.
    ''' </summary>
    Private Sub ReSize_End()
        '終了
        Grd.EndUpdate()
        Grd.Select()
        ' m_timer was created in btnReSize_Click before the thread started, so it is set here.
        m_timer.Dispose()
        m_timer = Nothing
        pnlWait.Visible = False
        If m_strErrMsgAll <> String.Empty Then
            MsgBox("Although the process was completed, there was an error.", MsgBoxStyle.OkOnly, "Confirmation")
        Else
            MsgBox("Processing has been completed.", MsgBoxStyle.OkOnly, "Confirmation")
        End If
        grpCtl.Enabled = True
        grpFnt.Enabled = True
        grpSec.Enabled = True
        grpOut.Enabled = True
        pnlBtn.Enabled = True
        cmsBtn.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '決済済みかにより動作が異なる
        If btnCredit.Visible Then
            '決済未済の場合、プレビューを表示する(最初の1件のみ)
            If MsgBox("Since the license is unregistered, it was not able to output the file." & vbCrLf & "Do you want to display a preview of the conversion after the first file?" & vbCrLf & "Print is also available.", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmation") = vbYes Then
                If m_FrmCrViewer Is Nothing Then m_FrmCrViewer = New FrmCrViewerRiz
                ' In unlicensed mode (btnCredit visible), nothing was saved. The row-0 clone kept
                ' by ReSizeRow is passed to Preview, with "After conversion" in the output path
                ' argument, and the field is then released.
                m_FrmCrViewer.Preview(Grd.Items(0).SubItems(1).Text, "After conversion", m_strSvrName.Trim, m_strDbName.Trim, m_strUsrName.Trim, m_strPassword.Trim, m_RptDocSample)
                m_RptDocSample = Nothing
            End If
        End If
        ' Events are re-enabled last, so other handlers stay blocked until the closing dialogs are
        ' dismissed.
        m_blnEventEnabled = True
    End Sub
    ''' <summary>
    ''' Converts one grid row. It loads the report named in column 1, resizes it through
    ''' ReSizeObjects, applies the paper settings, saves to the path from GetFileNewPath, and writes
    ''' the times, status and message back to the grid. m_blnCancel and m_strErrMsgRow are reset for
    ''' each row and decide the outcome below.
    ''' </summary>
    Private Sub ReSizeRow(ByVal intRow As Integer)
        Try
            m_blnCancel = False
            m_strErrMsgRow = String.Empty

            ' Stamps the start time, clears the end time and message, and marks the row as in
            ' progress.
            GrdSetText(intRow, 4, Now.ToString("HH:mm:ss"))
            GrdSetText(intRow, 5, String.Empty)
            GrdSetText(intRow, 6, "During the conversion")
            GrdSetText(intRow, 7, String.Empty)

            'ファイル取得
            Dim strFilePath As String = GrdGetText(intRow, 1)

            'レポートオブジェクト作成
            Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' Passed to ReSizeObjects and cleared when the row is finished.
            Dim hashDefFnt As New Collections.Hashtable 'サイズ変更したフォントを保存

            '保存先
            Dim strFileSavePath As String = GetFileNewPath(strFilePath)

            ' A failure while loading, resizing or saving marks the row cancelled; failures
            ' outside this block go to the outer Catch.
            Try
                '読み込み
                RefreshSts("It is being read the file:" & strFilePath)
                rptdoc.Load(strFilePath)

                'フォントとオブジェクトのサイズ調整
                ReSizeObjects(rptdoc, hashDefFnt, False)
                ' Exit Try skips the paper settings and the save, but the status reporting below
                ' still runs.
                If m_blnCancel Then Exit Try

                '用紙設定
                If m_intPaperSize > 0 Then
                    ' A paper-setting error is written to column 7 and the run continues.
                    Try
                        '用紙サイズが「既定値」の場合
                        Dim intPaperOrient As CrystalDecisions.Shared.PaperOrientation
                        ' Size 0 is the report's default paper. In that case the orientation is
                        ' taken from the default printer's page settings; otherwise the report's
                        ' own orientation is read. Either way it is reapplied after the size
                        ' changes.
                        If rptdoc.PrintOptions.PaperSize = 0 Then
                            '既定のプリンターの設定から向きを取得する
                            Dim objDefPrintSet As New System.Drawing.Printing.PrintDocument
                            If objDefPrintSet.PrinterSettings.DefaultPageSettings.Landscape Then
                                intPaperOrient = CrystalDecisions.Shared.PaperOrientation.Landscape
                            Else
                                intPaperOrient = CrystalDecisions.Shared.PaperOrientation.Portrait
                            End If
                            objDefPrintSet = Nothing
                        Else
                            intPaperOrient = rptdoc.PrintOptions.PaperOrientation
                        End If
                        ' m_intPaperSize is the combo's SelectedValue, cast straight to the
                        ' PaperSize enumeration.
                        rptdoc.PrintOptions.PaperSize = CType(m_intPaperSize, CrystalDecisions.Shared.PaperSize) 'Cristalの場合単純にし、KEYを設定値にしている
                        rptdoc.PrintOptions.PaperOrientation = intPaperOrient
                    Catch ex As Exception
                        GrdSetText(intRow, 7, "I could not set the paper size.:" & ex.Message)
                        'エラーは起さない
                    End Try
                End If
                ' A chosen orientation (Portrait or Landscape) overrides the one the paper block
                ' just set.
                If m_intPaperOrient > 0 Then
                    rptdoc.PrintOptions.PaperOrientation = CType(m_intPaperOrient, CrystalDecisions.Shared.PaperOrientation) 'Cristalの場合単純にし、KEYを設定値にしている
                End If

                '保存
                RefreshSts("It is in the Save the file:" & strFileSavePath)
                '上書確認
                Dim blnSaveFile As Boolean = True
                ' The prompt appears only when overwrite confirmation is on and the target file
                ' already exists.
                If m_blnOverWrite AndAlso System.IO.File.Exists(strFileSavePath) Then
                    Dim intRet As System.Windows.Forms.DialogResult = MsgBoxReturn("A file with the same name exist." & vbCrLf & "Do you may want to overwrite it?" & vbCrLf & """" & strFileSavePath & """")
                    ' Only an explicit No skips the save. A skipped file leaves m_strErrMsgRow
                    ' empty, so the row still ends as "Completion".
                    If intRet = Windows.Forms.DialogResult.No Then blnSaveFile = False
                End If
                If blnSaveFile Then
                    ' In unlicensed mode no file is written; only row 0 is cloned as the sample
                    ' ReSize_End can preview, and every successful row still ends as "Completion".
                    If btnCredit.Visible Then
                        'クレジット未払い時
                        If intRow = 0 Then
                            m_RptDocSample = rptdoc.Clone
                        End If
                    Else
                        'クレジット決済済み時
                        'ファイルの保存 ※「プロセスはファイルにアクセスできません」エラーは再試行
                        For intCnt As Integer = 0 To 3
                            Try
                                rptdoc.SaveAs(strFileSavePath)
                                m_strErrMsgRow = String.Empty
                                Exit For
                            Catch ex As Exception
                                m_strErrMsgRow = ex.Message
                                ' A short pause gives a passing lock time to clear before the retry.
                                System.Threading.Thread.Sleep(500)
                            End Try
                        Next
                    End If
                End If
            Catch ex As Exception
                ' A load or resize failure is reported below as "Conversion stop".
                m_strErrMsgRow = ex.Message
                m_blnCancel = True
                GrdSetText(intRow, 7, ex.Message)
            End Try

            GrdSetText(intRow, 5, Now.ToString("HH:mm:ss"))
            ' Cancel takes precedence over a save error, and either one sets the status "×".
            ' m_strErrMsgAll keeps only the latest message, but any non-empty value makes
            ' ReSize_End warn.
            If m_blnCancel Then
                m_strErrMsgAll = m_strErrMsgRow
                GrdSetText(intRow, 6, "×")
                GrdSetText(intRow, 7, "Conversion stop:" & m_strErrMsgRow)
                RefreshSts("Conversion stop:" & m_strErrMsgRow & """" & GrdGetText(intRow, 1) & """")
            ElseIf m_strErrMsgRow <> String.Empty Then
                m_strErrMsgAll = m_strErrMsgRow
                GrdSetText(intRow, 6, "×")
                GrdSetText(intRow, 7, "Save failure:" & m_strErrMsgRow)
                RefreshSts("Save failure:" & m_strErrMsgRow & """" & GrdGetText(intRow, 1) & """")
            Else
                GrdSetText(intRow, 6, "Completion")
                GrdSetText(intRow, 7, "Output destination:" & strFileSavePath)
                RefreshSts("Has completed." & """" & strFileSavePath & """")
            End If

            ' The document is closed and disposed whether the row succeeded or failed.
            If Not rptdoc Is Nothing Then
                rptdoc.Close()
                rptdoc.Dispose()
            End If
            rptdoc = Nothing
            hashDefFnt.Clear()
            hashDefFnt = Nothing

            ' The refresh is sent to the UI thread, because this code runs on the worker thread.
            Invoke(New Action(Of Windows.Forms.Control)(Sub(ctl) Grd.Refresh()), New Object() {Me})

        Catch ex As Exception
            ' An error outside the inner block only sets the message and status bar; column 6
            ' keeps the status written at the start.
            GrdSetText(intRow, 7, ex.Message)
            RefreshSts(ex.Message & ":" & GrdGetText(intRow, 1) & """")
        End Try
    End Sub
    ''' <summary>
    ''' Compares the entered key with m_ChekString. On a match, IniFileWrite stores the registration
    ''' and both license controls are hidden. Because ReSizeRow and ReSize_End test
    ''' btnCredit.Visible, this switches later runs to saving files.
    ''' </summary>
    Private Sub btnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredit.Click, tsmCredit.Click
        If m_blnEventEnabled = False Then Exit Sub
        Try
            m_blnEventEnabled = False

            Dim strKey As String = InputBox("Enter the license key.", "License Registration")
            If strKey <> m_ChekString Then
                MsgBox("License key is incorrect.", MsgBoxStyle.OkOnly, "Confirmation")
            Else
                ' When IniFileWrite returns False, the controls stay visible and no message is
                ' shown here.
                If IniFileWrite() Then
                    btnCredit.Visible = False
                    tsmCredit.Visible = False
                    Me.Refresh()
                    MsgBox("It has been registered.", MsgBoxStyle.Information, "Confirmation")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_blnEventEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while a run or dialog holds the flag.
    ''' </summary>
    Private Sub btnVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersion.Click, tsmVersion.Click
        If m_blnEventEnabled = False Then Exit Sub
        MsgBox("Crystal Report Resizer" & vbCrLf & CST_Version.Trim & vbCrLf & "Copyright(c) 2015 Example Software - J.Smith", MsgBoxStyle.Information, "Confirmation")
    End Sub

    ''' <summary>
    ''' The help file is looked up at the startup folder, then Help, then the executable's name
    ''' without its extension, then index.htm. For example, app.exe in C:\Tools gives
    ''' C:\Tools\Help\app\index.htm, which is opened with the shell's default handler. This handler
    ''' does not check the busy flag.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click, tsmHelp.Click
        Try
            Dim strHelpPath As String = System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "Help" & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath) & System.IO.Path.DirectorySeparatorChar & "index.htm"
            If System.IO.File.Exists(strHelpPath) Then
                System.Diagnostics.Process.Start(strHelpPath)
            Else
                MsgBox("Help file can not be found." & vbCrLf & strHelpPath)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Closing is refused while the flag is cleared, which includes the whole of a run.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, tsmClose.Click
        If m_blnEventEnabled = False Then Exit Sub
        Me.Close()
    End Sub
#End Region

#Region "ボタン"

    Private Sub btnOutChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutChange.Click
        If m_blnEventEnabled = False Then Exit Sub
        Try
            m_blnEventEnabled = False
            Using fbd As New FolderBrowserDialog
                With fbd
                    .Description = "Please select the destination folder."
                    .RootFolder = System.Environment.SpecialFolder.Desktop
                    ' The browser starts at the typed folder when it exists and otherwise at a
                    ' fixed folder.
                    If IO.Directory.Exists(txtOutPath.Text) Then
                        .SelectedPath = txtOutPath.Text
                    Else
                        .SelectedPath = "C:\Windows"
                    End If
                    '新しいフォルダーを作成するボタンを表示する
                    .ShowNewFolderButton = True

                    'ダイアログを表示する
                    If .ShowDialog(Me) = DialogResult.OK Then
                        txtOutPath.Text = .SelectedPath
                    End If
                End With
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_blnEventEnabled = True
        End Try
    End Sub

    Private Sub btnOutOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutOpen.Click
        If m_blnEventEnabled = False Then Exit Sub
        Try
            m_blnEventEnabled = False

            If IO.Directory.Exists(txtOutPath.Text) Then
                ' The folder is opened in the shell.
                System.Diagnostics.Process.Start(txtOutPath.Text)
            Else
                MsgBox("The selected folder can not be found.", MsgBoxStyle.OkOnly, "Confirmation")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_blnEventEnabled = True
        End Try
    End Sub

    ''' <summary>
    ''' m_fd is kept between calls, so the last choice is preselected. The button shows the chosen
    ''' face at 9 points, and its text uses the format that btnReSize_Click parses; for example, a
    ''' 12-point bold italic font gives "Name,12pt,Bold,Italic".
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        If m_blnEventEnabled = False Then Exit Sub
        Try
            m_blnEventEnabled = False

            Try
                ' Exit Sub inside the Try still runs the outer Finally, so events are re-enabled
                ' after a cancel.
                If m_fd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Confirmation")
                Exit Sub
            End Try

            btnFont.Font = New System.Drawing.Font(m_fd.Font.Name, 9, m_fd.Font.Style)
            btnFont.Text = m_fd.Font.Name & "," & m_fd.Font.Size.ToString & "pt" & IIf(m_fd.Font.Bold, ",Bold", "").ToString & IIf(m_fd.Font.Italic, ",Italic", "").ToString & IIf(m_fd.Font.Underline, ",Underline", "").ToString

            ' A copy, because btnReSize_Click disposes m_fntNew and the dialog still shows its own font.
            m_fntNew = DirectCast(m_fd.Font.Clone, System.Drawing.Font)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_blnEventEnabled = True
        End Try
    End Sub
#End Region

#Region "コントロールイベント"
    ''' <summary>
    ''' Each preset radio button holds its percentage in Tag, and both axes are set to it.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSmall3.CheckedChanged, rdoBig1.CheckedChanged, rdoBig2.CheckedChanged, rdoSmall2.CheckedChanged, rdoBig3.CheckedChanged, rdoSmall1.CheckedChanged
        '拡大率変更時
        NumHorizontal.Value = CInt(DirectCast(sender, System.Windows.Forms.RadioButton).Tag)
        ' The vertical value copies the horizontal one, so a preset keeps the aspect ratio
        ' unchanged.
        numVertical.Value = NumHorizontal.Value
    End Sub

    ''' <summary>
    ''' Fills the section list from the report in the first grid row. This handler does not check
    ''' the busy flag.
    ''' </summary>
    Private Sub chkSection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSection.CheckedChanged
        lstSection.Enabled = chkSection.Checked
        Try
            If chkSection.Checked Then
                RefreshSts("It is in the process of obtaining its section information...")
                Dim strFilePath As String = Grd.Items(0).SubItems(1).Text
                lstSection.Items.Clear()
                If System.IO.File.Exists(strFilePath) = False Then
                    'このタイミングで対象が消されていたら
                    MsgBox("File not found." & vbCrLf & """" & strFilePath & """", MsgBoxStyle.OkOnly, "Confirmation")
                    lstSection.Items.Add("Unable to get.")
                    ' Setting Checked to False raises this handler again, which disables the list
                    ' and clears the status.
                    chkSection.Checked = False
                Else
                    Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Using rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        rptdoc.Load(strFilePath)
                        ' Section names are added in the report's own order.
                        For intSection As Integer = 0 To rptdoc.ReportDefinition.Sections.Count - 1
                            lstSection.Items.Add(rptdoc.ReportDefinition.Sections(intSection).Name)
                        Next
                        rptdoc.Close()
                        rptdoc.Dispose()
                    End Using
                    Cursor.Current = Windows.Forms.Cursors.Default
                End If
            End If
        Catch ex As Exception
            ' A report that no longer loads, or an empty list, leaves the check off as a missing
            ' file does.
            MsgBox(ex.Message)
            chkSection.Checked = False
        End Try
        ' The status line is cleared on every path.
        RefreshSts("")
    End Sub

    ''' <summary>
    ''' The flag is cleared so nothing re-enters while the button is updated. When the box is
    ''' checked, the flag is set again first, because btnFont_Click returns early when it is False;
    ''' the font dialog then opens at once. When unchecked, the button is reset and m_fntNew is
    ''' dropped.
    ''' </summary>
    Private Sub chkFont_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFont.CheckedChanged
        If m_blnEventEnabled = False Then Exit Sub
        m_blnEventEnabled = False

        btnFont.Enabled = chkFont.Checked
        If chkFont.Checked = False Then
            btnFont.Font = Me.Font
            btnFont.Text = "No change"
            m_fntNew = Nothing
        Else
            m_blnEventEnabled = True
            btnFont_Click(Nothing, Nothing)
        End If

        m_blnEventEnabled = True
    End Sub

    Private Sub rdoFontDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFontDirect.CheckedChanged
        numFontZoom.Enabled = rdoFontDirect.Checked
    End Sub
    Private Sub rdoFontSize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFontSize.CheckedChanged
        TxtPoint.Enabled = rdoFontSize.Checked
    End Sub

    ''' <summary>
    ''' The labels and spin boxes can be edited only in direct-set mode, but the preset buttons
    ''' still write values into them.
    ''' </summary>
    Private Sub rdoDirectSet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDirectSet.CheckedChanged
        Label6.Enabled = rdoDirectSet.Checked
        Label9.Enabled = rdoDirectSet.Checked
        Label10.Enabled = rdoDirectSet.Checked
        Label11.Enabled = rdoDirectSet.Checked
        NumHorizontal.Enabled = rdoDirectSet.Checked
        numVertical.Enabled = rdoDirectSet.Checked
    End Sub

    Private Sub rdoOutManual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOutManual.CheckedChanged
        txtOutPath.Enabled = rdoOutManual.Checked
        btnOutChange.Enabled = rdoOutManual.Checked
    End Sub

    ''' <summary>
    ''' Cancelling Validating keeps focus in the box until IsNumeric accepts its text.
    ''' </summary>
    Private Sub TxtPoint_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtPoint.Validating
        If IsNumeric(TxtPoint.Text) = False Then
            e.Cancel = True
            TxtPoint.SelectAll()
            MessageBox.Show("Please enter a numeric value.")
        End If
    End Sub

    ''' <summary>
    ''' File drops are accepted only while idle; other data, or any drag during a run, shows the
    ''' no-drop cursor.
    ''' </summary>
    Private Sub Grd_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grd.DragEnter
        If m_blnEventEnabled = False Then
            e.Effect = DragDropEffects.None
        Else
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub Grd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grd.DragDrop
        Dim strFiles As String() = e.Data.GetData(DataFormats.FileDrop, False)
        ' The dropped paths go to GrdAddFiles as they are.
        GrdAddFiles(strFiles)
    End Sub

    ''' <summary>
    ''' Sorts by rebuilding the grid in ascending order only. Each row is keyed by the clicked
    ''' column's text, a tab and the column-1 path, and the rows are re-added in SortedList key
    ''' order. Two rows with the same key make SortedList.Add throw.
    ''' </summary>
    Private Sub Grd_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Grd.ColumnClick
        '列クリック - Sort
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim sortWork As New SortedList(Of String, ListViewItem)
        For intRow As Integer = 0 To Grd.Items.Count - 1
            Dim strKey As String
            Select Case e.Column
                Case 0, 3    '行番号,ファイルサイズ
                    ' Numeric columns are padded to ten characters so that text order matches
                    ' number order: 9 becomes "         9" and sorts before "        10".
                    strKey = CDec(Grd.Items(intRow).SubItems(e.Column).Text).ToString.PadLeft(10)
                Case 1    '元ファイルパス
                    strKey = Grd.Items(intRow).SubItems(e.Column).Text
                Case Else
                    strKey = Grd.Items(intRow).SubItems(e.Column).Text
            End Select
            ' Adding the path breaks ties between equal column values.
            strKey = strKey & vbTab & Grd.Items(intRow).SubItems(1).Text
            sortWork.Add(strKey, Grd.Items(intRow))
        Next

        ' BeginUpdate holds back redrawing while the items are cleared and re-added.
        Grd.BeginUpdate()
        'クリアしてからソート作業領域からコピー
        Grd.Items.Clear()
        For intRow As Integer = 0 To sortWork.Count - 1
            Grd.Items.Add(sortWork.Values(intRow))
        Next
        ' GrdRenumber is called from index 0 once the new order is in place.
        GrdRenumber(0)
        Grd.EndUpdate()

        sortWork.Clear()
        sortWork = Nothing

        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

#End Region

End Class
