' Runs the analyzer window's lifecycle and user commands: setup on load, settings read on first
' show and written on close, file-list editing, report preview and the analysis run. Every handler
' checks m_blnEventEnabled first and clears it while it works, so a second click or drop is
' ignored until the flag is restored. Analysis clears the result cells and starts a 100 ms
' progress timer, then hands each row to AnalyzeSub on a background thread. That thread returns to
' the UI thread through Invoke for selection changes and for Analyze_End, which stops the timer
' and re-enables the form.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Threading

Partial Public Class FrmCrAnalyzer
    Inherits System.Windows.Forms.Form

#Region " -- My 標準メソッド --"

#Region " Load "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     Load
    ''' </summary>
    '''--------------------------------------------------------------------------------
    Private Sub My_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles MyBase.Load
        '---------------------------------------------------------------------------
        'タイトルバー設定
        '---------------------------------------------------------------------------
        Me.Text &= CST_Version
        '---------------------------------------------------------------------------
        '待機アニメーション
        '---------------------------------------------------------------------------
        Me.m_lblWaits = {Me.lblWait0, Me.lblWait1, Me.lblWait2, Me.lblWait3, _
                         Me.lblWait4, Me.lblWait5, Me.lblWait6, Me.lblWait7}
        '---------------------------------------------------------------------------
        '進捗色リスト
        '---------------------------------------------------------------------------
        Me.m_lstColors.Add(Color.FromArgb(246, 245, 245))
        ' Eight progress colours in total, one per wait label collected above, running from
        ' near-white to the darkest shade.
        Me.m_lstColors.Add(Color.FromArgb(236, 217, 229))
        Me.m_lstColors.Add(Color.FromArgb(227, 191, 213))
        Me.m_lstColors.Add(Color.FromArgb(211, 146, 186))
        Me.m_lstColors.Add(Color.FromArgb(199, 110, 165))
        Me.m_lstColors.Add(Color.FromArgb(182, 60, 135))
        Me.m_lstColors.Add(Color.FromArgb(147, 38, 95))
        Me.m_lstColors.Add(Color.FromArgb(103, 21, 47))
        '---------------------------------------------------------------------------
        '点滅サイズリスト
        '---------------------------------------------------------------------------
        Me.m_lstSizes.Add(3)
        ' Eight blink sizes, again one per wait label, rising by one from 3 to 10.
        Me.m_lstSizes.Add(4)
        Me.m_lstSizes.Add(5)
        Me.m_lstSizes.Add(6)
        Me.m_lstSizes.Add(7)
        Me.m_lstSizes.Add(8)
        Me.m_lstSizes.Add(9)
        Me.m_lstSizes.Add(10)
        '---------------------------------------------------------------------------
        '"エビデンス"カラム幅設定(調整)
        '---------------------------------------------------------------------------
        Me.Grd.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        ' Every column is first fitted to its header text, then only the name column is widened to
        ' a fixed 300 pixels so full report paths stay readable.
        Me.Grd.Columns(m_ColIdx.Nm).Width = 300
        '---------------------------------------------------------------------------
        '合計・平均算出用配列
        '   InitializeComponentの中で Length = 0になる？？？
        '---------------------------------------------------------------------------
        ReDim Me.m_dcmColCnt(GetType(m_ColIdx).GetFields.Count - 1)
        '---------------------------------------------------------------------------
        'ファイルダイアログ
        '---------------------------------------------------------------------------
        With Me.m_ofd
            ' Several .rpt files can be picked in one go; GrdAddFiles receives the whole FileNames
            ' array.
            .Multiselect = True
            .Filter = "Rpt File(*.rpt)|*.rpt"
            .FilterIndex = 1
            .Title = "Please select the Crystal report files to be analyzed."
            .RestoreDirectory = True
            .CheckFileExists = True
            .CheckPathExists = True
            ' The dialog starts on the desktop, the same folder that is scanned just below.
            .InitialDirectory = Environment.GetFolderPath( _
                                                Environment.SpecialFolder.DesktopDirectory)
        End With
        '---------------------------------------------------------------------------
        'デスクトップにあるRPT全部追加
        '---------------------------------------------------------------------------
        Dim astrFiles() As String
        ' The desktop may not resolve to an existing folder, so it is checked before GetFiles,
        ' which would throw otherwise.
        If IO.Directory.Exists(Environment.GetFolderPath( _
                               Environment.SpecialFolder.DesktopDirectory)) Then
            ' Only the top level of the desktop is searched; "*.rpt" does not descend into
            ' subfolders.
            astrFiles = IO.Directory.GetFiles(Environment.GetFolderPath( _
                                              Environment.SpecialFolder.DesktopDirectory), _
                                              "*.rpt")
            ' The user is asked only when at least one report was found, so an empty desktop
            ' produces no prompt.
            If astrFiles.Count > 0 Then
                If MsgBox("Do you want to add the ""*.rpt"" file from the desktop " & _
                          "to the conversion list?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' GrdAddFiles is the same entry point used by the file dialog and by drag and
                    ' drop.
                    Me.GrdAddFiles(astrFiles)
                End If
            End If
        End If
        '---------------------------------------------------------------------------
        'イベント有効状態
        '---------------------------------------------------------------------------
        Me.m_blnEventEnabled = True
    End Sub

#End Region

#Region " Shown "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     Shown
    ''' </summary>
    '''--------------------------------------------------------------------------------
    Private Sub FrmCrAnalyzer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'INIファイル読込
        IniFileRead()
    End Sub

#End Region

#Region " Closing "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     Closing
    ''' </summary>
    '''--------------------------------------------------------------------------------
    Private Sub FrmCrAnalyzer_FormClosing(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles Me.FormClosing
        'INIファイル書込
        If Me.btnCredit.Visible = False Then
            ' Settings are written on close only once the registration button is hidden, which
            ' btnCredit_Click does after a correct key and a successful IniFileWrite.
            IniFileWrite()
        End If
        'ファイルダイアログ破棄
        If Me.m_ofd Is Nothing = False Then
            ' The dialog is created elsewhere, so the Nothing test guards against it never having
            ' existed.
            Me.m_ofd.Dispose()
        End If
        'プレビュー廃棄
        If Me.m_FrmCrViewer Is Nothing = False Then
            ' The connection form is always created before the viewer in btnPreview_Click, so a
            ' non-Nothing viewer means the connection form exists too and both can be closed here.
            Me.m_FrmCrConnect.Close()
            Me.m_FrmCrConnect.Dispose()
            Me.m_FrmCrViewer.Close()
            Me.m_FrmCrViewer.Dispose()
        End If
        'タイマー廃棄
        Me.m_timerDelegate = Nothing
        ' The timer is only dropped here; a running timer is disposed in Analyze_End.
        Me.m_timer = Nothing
        'ファイルダイアログ
        Me.m_ofd = Nothing
        'プレビュー
        Me.m_FrmCrViewer = Nothing
        Me.m_FrmCrConnect = Nothing
        'デフォルトプリンタ廃棄
        Me.m_defPrt.Dispose()
        ' The default-printer object is disposed without a Nothing test, so it must exist by the
        ' time the form closes.
        Me.m_defPrt = Nothing
    End Sub

#End Region

#End Region

#Region " -- Form操作メソッド --"

#Region " ファイル追加・削除 "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     ファイル追加・削除
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnFileAddDel_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                        Handles btnFileDel.Click, btnFileAdd.Click, _
                                                tsmFileAdd.Click, tsmFileDel.Click
        ' Reentrancy guard: a click that arrives while another handler holds the flag is ignored.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Try
            Me.m_blnEventEnabled = False
            ' One handler serves both the button and the context-menu item for add and for delete;
            ' the sender decides the branch.
            If sender Is Me.btnFileAdd OrElse sender Is Me.tsmFileAdd Then
                '---------------------------------------------------------------------------
                '追加
                '---------------------------------------------------------------------------
                If Me.m_ofd.ShowDialog() = DialogResult.OK AndAlso _
                   Me.m_ofd.FileNames.Count > 0 Then
                    ' Cancelling the dialog, or returning OK with no names, leaves the list
                    ' untouched.
                    Me.GrdAddFiles(Me.m_ofd.FileNames)
                End If
            Else
                '---------------------------------------------------------------------------
                '削除
                '---------------------------------------------------------------------------
                Me.Grd.BeginUpdate()
                ' Rows are removed from the bottom up so each RemoveAt leaves the indices still to
                ' be visited unchanged; with rows 1 and 3 selected, row 3 goes first and row 1
                ' keeps its position.
                For index As Integer = Me.Grd.Items.Count - 1 To 0 Step -1
                    If Me.Grd.SelectedIndices.Contains(index) Then
                        Me.Grd.Items.RemoveAt(index)
                    End If
                Next
                ' Renumbering runs before EndUpdate so it falls inside the same suppressed redraw
                ' as the removals.
                Me.GrdRenumber(0)
                Me.Grd.EndUpdate()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Finally restores the guard on every path, including a thrown exception.
            Me.m_blnEventEnabled = True
        End Try
    End Sub

#End Region

#Region " ファイル上移動 "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     ファイル上移動・下移動
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnFileUpDown_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                        Handles btnFileDown.Click, btnFileUp.Click, _
                                                tsmFileUp.Click, tsmFileDown.Click
        ' Same reentrancy guard as the other handlers; it is cleared below and restored in
        ' Finally.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Try
            Me.m_blnEventEnabled = False
            Me.Grd.BeginUpdate()
            '---------------------------------------------------------------------------
            'すでに選択されていた列配列
            '---------------------------------------------------------------------------
            Dim aintSelectedIndices(Me.Grd.SelectedIndices.Count - 1) As Integer
            ' The selection is copied before any row moves, because removing and reinserting items
            ' changes the live SelectedIndices collection.
            Me.Grd.SelectedIndices.CopyTo(aintSelectedIndices, 0)
            '---------------------------------------------------------------------------
            '増減値
            '---------------------------------------------------------------------------
            Dim intDiff As Integer
            ' Up subtracts 1 from each selected index and down adds 1; the same delta later
            ' rebuilds the selection.
            If sender Is Me.btnFileUp OrElse sender Is Me.tsmFileUp Then
                intDiff = -1
            Else
                intDiff = 1
            End If
            '---------------------------------------------------------------------------
            '移動したか
            '---------------------------------------------------------------------------
            Dim blnMoved As Boolean = False
            If sender Is Me.btnFileUp OrElse sender Is Me.tsmFileUp Then
                '---------------------------------------------------------------------------
                '上へ移動：順ループ
                '---------------------------------------------------------------------------
                For index As Integer = 0 To Me.Grd.Items.Count - 1 Step 1
                    ' Walking top to bottom lets a block of adjacent selected rows move up
                    ' together: with rows 1 and 2 selected, row 1 goes to 0 and pushes the old row
                    ' 0 to 1, then row 2 moves to 1.
                    If aintSelectedIndices.Contains(index) Then
                        ' Exit For ends the whole loop, so if the topmost selected row is already
                        ' first, no row moves and blnMoved stays False.
                        If index = 0 Then Exit For  '一番上なら移動しない
                        '移動：削除してから同じ項目を挿入
                        Dim li As ListViewItem = Me.Grd.Items(index)
                        Me.Grd.Items.RemoveAt(index)
                        ' Removing then inserting at index-1 swaps the item with its upper
                        ' neighbour.
                        Me.Grd.Items.Insert(index + intDiff, li)
                        blnMoved = True
                    End If
                Next
            Else
                '---------------------------------------------------------------------------
                '下へ移動：逆ループ
                '---------------------------------------------------------------------------
                For index As Integer = Me.Grd.Items.Count - 1 To 0 Step -1
                    ' The mirror of the upward case: walking bottom to top keeps lower selected
                    ' rows out of the way of the ones above them.
                    If aintSelectedIndices.Contains(index) Then
                        ' If the lowest selected row is already last, the loop ends before any
                        ' move, so a mixed selection never gets split apart.
                        If index = Me.Grd.Items.Count - 1 Then Exit For  '一番下なら移動しない
                        '移動：削除してから同じ項目を挿入
                        Dim li As ListViewItem = Me.Grd.Items(index)
                        Me.Grd.Items.RemoveAt(index)
                        Me.Grd.Items.Insert(index + intDiff, li)
                        blnMoved = True
                    End If
                Next
            End If
            ' When nothing moved, the selection is left as it was; otherwise every copied index is
            ' shifted by the delta, so rows 1 and 3 moved up become selected at 0 and 2.
            If blnMoved = True Then
                '---------------------------------------------------------------------------
                '移動フラグが立っていたら選択状態を再設定
                '---------------------------------------------------------------------------
                Me.Grd.SelectedIndices.Clear()
                For Each index As Integer In aintSelectedIndices
                    Me.Grd.SelectedIndices.Add(index + intDiff)
                Next
            End If
            '---------------------------------------------------------------------------
            'コントロールの再描画
            '---------------------------------------------------------------------------
            Me.GrdRenumber(0)
            Me.Grd.EndUpdate()
            ' Focus goes back to the list so the restored selection stays highlighted and the next
            ' keyboard action applies to it.
            Me.Grd.Select()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.m_blnEventEnabled = True
        End Try
    End Sub

#End Region

#Region " プレビュー "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     プレビュー
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks>
    ''' </remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnPreview_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                    Handles btnPreview.Click, tsmPreview.Click
        ' Reentrancy guard; an early Exit Sub below still passes through Finally and restores it.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Try
            Me.m_blnEventEnabled = False
            '---------------------------------------------------------------------------
            '接続情報
            '---------------------------------------------------------------------------
            If Me.m_FrmCrConnect Is Nothing Then
                Me.m_FrmCrConnect = New FrmCrConnect
            End If
            ' When chk1 is checked, the dialog is skipped and the credentials already stored on
            ' this form are used again.
            If Me.m_FrmCrConnect.chk1.Checked = False Then
                ' The dialog is pre-filled with the last accepted values, which the form read from
                ' or writes to its settings.
                Me.m_FrmCrConnect.txtSvrName.Text = Me.m_strSvrName
                Me.m_FrmCrConnect.txtDbName.Text = Me.m_strDbName
                Me.m_FrmCrConnect.txtUsrName.Text = Me.m_strUsrName
                Me.m_FrmCrConnect.txtPassword.Text = Me.m_strPassword
                ' Only OK copies the edited values back; Cancel aborts the preview without
                ' touching the stored credentials.
                If Me.m_FrmCrConnect.ShowDialog(Me) = DialogResult.OK Then
                    Me.m_strSvrName = Me.m_FrmCrConnect.txtSvrName.Text
                    Me.m_strDbName = Me.m_FrmCrConnect.txtDbName.Text
                    Me.m_strUsrName = Me.m_FrmCrConnect.txtUsrName.Text
                    Me.m_strPassword = Me.m_FrmCrConnect.txtPassword.Text
                Else
                    Exit Sub
                End If
            End If
            '---------------------------------------------------------------------------
            'プレビュー
            '---------------------------------------------------------------------------
            If Me.m_FrmCrViewer Is Nothing Then
                Me.m_FrmCrViewer = New FrmCrViewerAna
            End If
            ' With no row selected, an empty path is passed to Preview; otherwise the focused
            ' row's name-column text is used, and every credential is trimmed first.
            If Me.Grd.SelectedIndices.Count = 0 Then
                Me.m_FrmCrViewer.Preview("", Me.m_strSvrName.Trim, Me.m_strDbName.Trim, _
                                         Me.m_strUsrName.Trim, Me.m_strPassword.Trim)
            Else
                Me.m_FrmCrViewer.Preview( _
                    Me.Grd.FocusedItem.SubItems(m_ColIdx.Nm).Text, Me.m_strSvrName.Trim, _
                    Me.m_strDbName.Trim, Me.m_strUsrName.Trim, Me.m_strPassword.Trim)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.m_blnEventEnabled = True
        End Try
    End Sub

#End Region

#Region " 解析 "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     解析
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnAnalyze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                               Handles btnAnalyze.Click, tsmAnalyze.Click
        ' The guard is only checked here; it is cleared further down, once the checks and the
        ' confirmation have passed.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Try
            '---------------------------------------------------------------------------
            '必須チェック：対象ファイルなし
            '---------------------------------------------------------------------------
            If Me.Grd.Items.Count = 0 Then
                Me.Grd.Select()
                MessageBox.Show("Please select the analysis files.", "Selection Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            '---------------------------------------------------------------------------
            '確認メッセージ
            '---------------------------------------------------------------------------
            If MessageBox.Show("Are you sure you want to run the analysis?", _
                               "Confirmation", _
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2) = _
                                        Windows.Forms.DialogResult.Cancel Then Exit Sub
            '---------------------------------------------------------------------------
            '進捗表示開始
            '---------------------------------------------------------------------------
            Me.m_blnEventEnabled = False
            Me.pnlWait.Visible = True
            ' A thread-pool timer fires m_timerDelegate at once and then every 100 ms, with this
            ' form as its state object, until Analyze_End disposes it.
            Me.m_timer = New System.Threading.Timer(Me.m_timerDelegate, Me, 0, 100)
            ' The button panel and the context menu are disabled for the whole run and re-enabled
            ' in Analyze_End.
            Me.pnlBtn.Enabled = False
            Me.cmsBtn.Enabled = False
            '---------------------------------------------------------------------------
            'キャンセル
            '---------------------------------------------------------------------------
            Me.m_blnCancel = False
            '---------------------------------------------------------------------------
            '待機カーソル
            '---------------------------------------------------------------------------
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            '---------------------------------------------------------------------------
            'セルクリア
            '---------------------------------------------------------------------------
            Me.Grd.BeginUpdate()
            ' Every result cell is blanked, from the table column up to the last slot of
            ' m_dcmColCnt, so no value from an earlier run survives into the new one.
            For row As Integer = 0 To Me.Grd.Items.Count - 1 Step 1
                For col As Integer = m_ColIdx.Tbl To Me.m_dcmColCnt.Length - 1 Step 1
                    Me.GrdSetText(row, col, Nothing)
                Next col
            Next row
            Me.Grd.EndUpdate()
            '---------------------------------------------------------------------------
            'メッセージ
            '---------------------------------------------------------------------------
            Me.Grd.Select()
            ' The status text is set before the worker starts, so the user sees feedback while the
            ' first file is being opened.
            Me.RefreshSts("in Preparation...")
            '---------------------------------------------------------------------------
            '分析処理
            '---------------------------------------------------------------------------
            Dim thd As New System.Threading.Thread(AddressOf AnalyzeMain)
            ' As a background thread it does not keep the process alive if the window is closed
            ' mid-run.
            thd.IsBackground = True
            thd.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     分析
    ''' </summary>
    '''--------------------------------------------------------------------------------
    Private Sub AnalyzeMain()
        ' Files are analysed in list order, one at a time, on this worker thread.
        For index As Integer = 0 To Me.Grd.Items.Count - 1 Step 1
            ' Selection changes must run on the UI thread, so each one goes through Invoke; the
            ' Control argument is only there to fit the delegate and Clear ignores it.
            Me.Grd.Invoke( _
                    New Action(Of Control)(AddressOf Me.Grd.SelectedIndices.Clear), Me.Grd)
            Me.Grd.Invoke( _
                    New Action(Of Integer)(AddressOf Me.Grd.SelectedIndices.Add), index)
            ' Because Invoke waits until the selection has changed, the highlighted row is the one
            ' being analysed while AnalyzeSub runs.
            AnalyzeSub(index)
        Next index
        '---------------------------------------------------------------------------
        '計測終了
        '---------------------------------------------------------------------------
        Me.Invoke(New Action(Of Control)(AddressOf Me.Analyze_End), Me)
    End Sub

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     計測終了
    ''' </summary>
    '''--------------------------------------------------------------------------------
    Private Sub Analyze_End()
        '---------------------------------------------------------------------------
        'コントロールの再描画
        '   これは明示的に呼ばないと更新されない
        '---------------------------------------------------------------------------
        Me.Grd.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        ' Columns are refitted to their headers once all results are filled in, then the list is
        ' redrawn.
        Me.Grd.EndUpdate()
        Me.Grd.Select()
        '---------------------------------------------------------------------------
        '進捗表示停止
        '---------------------------------------------------------------------------
        Me.m_timer.Dispose()
        Me.m_timer = Nothing
        Me.pnlWait.Visible = False
        '---------------------------------------------------------------------------
        '終了メッセージ
        '---------------------------------------------------------------------------
        MessageBox.Show("Analysis has been completed.", "Confirmation", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The buttons and menu come back only after the user closes the completion message.
        Me.pnlBtn.Enabled = True
        Me.cmsBtn.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '---------------------------------------------------------------------------
        'イベント有効状態
        '---------------------------------------------------------------------------
        Me.m_blnEventEnabled = True
    End Sub

#End Region

#End Region

#Region " -- SubForm操作メソッド --"

#Region " 登録 "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     登録
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                               Handles btnCredit.Click, tsmCredit.Click
        ' Reentrancy guard; a wrong key exits early but still restores it in Finally.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Try
            Me.m_blnEventEnabled = False
            Dim strChk As String
            strChk = InputBox("Enter the license key.", "Registration")
            ' The entered text must equal m_ChekString exactly; the comparison is case-sensitive
            ' and nothing is trimmed.
            If strChk <> m_ChekString Then
                MsgBox("License key is incorrect.", MsgBoxStyle.OkOnly, "Confirmation")
                Exit Sub
            End If
            ' The button and menu item are hidden only if the settings write reports success, and
            ' that hidden state is what lets FormClosing write settings later.
            If Me.IniFileWrite() Then
                Me.btnCredit.Visible = False
                Me.tsmCredit.Visible = False
                Me.Refresh()
                MsgBox("It has been registered.", MsgBoxStyle.Information, "Confirmation")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.m_blnEventEnabled = True
        End Try
    End Sub

#End Region

#Region " バージョン "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     バージョン
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                               Handles btnVersion.Click, tsmVersion.Click
        ' The version box is shown only when no other handler holds the guard, and it never
        ' changes the flag.
        If Me.m_blnEventEnabled = False Then Exit Sub
        ' The same version constant is appended to the title bar on load, and it is trimmed here
        ' for the message.
        MsgBox("Crystal Report Analyzer" & vbNewLine & CST_Version.Trim & vbNewLine & _
               "Copyright(c) 2015 DalroRel - M.Norretra", MsgBoxStyle.Information, "Confirmation")
    End Sub

#End Region

#Region " ヘルプ "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     ヘルプ
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                               Handles btnHelp.Click, tsmHelp.Click
        ' This handler has no reentrancy guard, so help can be opened even while an analysis is
        ' running.
        Try
            '---------------------------------------------------------------------------
            'ヘルプファイル
            '   「実行ファイルのあるディレクトリ＋\Help\＋実行ファイル名\」にあるindex.htmを開く
            '---------------------------------------------------------------------------
            Dim strHelpFile As String
            ' Builds StartupPath\Help\<exe name without extension>\index.htm; for a program
            ' Analyzer.exe started from C:\Apps this gives C:\Apps\Help\Analyzer\index.htm.
            strHelpFile = System.Windows.Forms.Application.StartupPath & _
                          System.IO.Path.DirectorySeparatorChar & _
                           "Help" & System.IO.Path.DirectorySeparatorChar & _
                          System.IO.Path.GetFileNameWithoutExtension( _
                                System.Windows.Forms.Application.ExecutablePath) & _
                          System.IO.Path.DirectorySeparatorChar & _
                          "index" & ".htm"
            '---------------------------------------------------------------------------
            '必須チェック：存在
            '---------------------------------------------------------------------------
            If System.IO.File.Exists(strHelpFile) = True Then
                ' Process.Start hands the .htm file to the shell, which opens it with the default
                ' program for that file type.
                System.Diagnostics.Process.Start(strHelpFile)
            Else
                ' The full path is shown so the user can see exactly where the help file was
                ' looked for.
                MsgBox("Help file can not be found." & vbNewLine & strHelpFile)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

#Region " 閉じる "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     "閉じる"ボタン
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles btnClose.Click, tsmClose.Click
        ' Closing is refused while the guard is held, which blocks the button during an analysis
        ' run; the close then goes through FormClosing for cleanup.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Me.Close()
    End Sub

#End Region

#End Region

#Region " -- Drag & Drop --"

#Region " DragEnter "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     "DragEnter"
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub Grd_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grd.DragEnter
        ' While a handler or an analysis holds the guard, the cursor shows that no drop is
        ' accepted.
        If Me.m_blnEventEnabled = False Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        ' Only file-list data gets the Copy effect; text and other formats are refused at this
        ' point.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

#End Region

#Region " DragDrop "

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     "DragDrop"
    ''' </summary>
    ''' <param name="sender">自オブジェクト</param>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------
    Private Sub Grd_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grd.DragDrop
        ' The guard is checked again at drop time, in case a run started after the drag entered.
        If Me.m_blnEventEnabled = False Then Exit Sub
        Dim astrFiles() As String
        ' FileDrop data is an array of full paths; this handler does no extension filtering, so
        ' every dropped path is passed on.
        astrFiles = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Dropped files take the same GrdAddFiles path as the file dialog and the desktop scan on
        ' load.
        GrdAddFiles(astrFiles)
    End Sub

#End Region

#End Region

End Class
