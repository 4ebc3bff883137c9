' Builds clipboard text from the result grid, routes a worker thread's access to the form, and
' saves and loads form settings in a line-based ini file beside the executable. The two copy menu
' items and the Ctrl+C and Ctrl+Alt+C keys all end in Grd_KeyDown, which builds tab-separated
' text. RefreshSts, GrdSetText, GrdGetText, MeasureWidth, MsgBoxReturn and MyClock each call
' themselves again through Invoke when reached off the UI thread, so the worker waits until the
' form has done the work. IniFileWrite and IniFileRead share a fixed line order: a host-bound
' check line, then settings, window size and the file dialog folder, so a change to one must be
' mirrored in the other.
Partial Public Class FrmCrResizer
    Inherits System.Windows.Forms.Form

#Region " グリッドのコピー処理 "
    Private Sub Grd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd.KeyDown
        '時短用設定有効ならば処理を行う
        If m_blnEventEnabled = False Then Exit Sub

        Dim KeyID As Integer = 0
        ' Ctrl+Alt+C is tested first because the Ctrl+C test below also matches when Alt is held.
        ' Menu clicks arrive with Keys.None, so for them only the sender decides.
        If sender Is tsmCopyAll OrElse (e.KeyCode = Keys.C AndAlso e.Control AndAlso e.Alt) Then
            ''' CTRL+ALT+Cは全コピーに割り当て
            KeyID = 1

        ElseIf sender Is tsmCopySelection OrElse (e.KeyCode = Keys.C AndAlso e.Control) Then
            ''' CTRL+Cは選択コピーに割り当て
            KeyID = 2

        End If
        ' Any other key leaves the clipboard untouched.
        If KeyID = 0 Then Exit Sub
        ' For columns "A","B" and one selected row "x","y", Ctrl+C gives
        ' "A<Tab>B<CrLf>x<Tab>y<CrLf>".
        Dim Copystr As String = String.Empty

        ''カラムヘッダー
        For j As Integer = 0 To Grd.Columns.Count - 1
            If j > 0 Then Copystr &= vbTab
            Copystr &= Grd.Columns(j).Text
        Next
        ' The header line is always written, even when no row is selected.
        Copystr &= vbCrLf

        ''Grd本体
        For i As Integer = 0 To Grd.Items.Count - 1
            ' KeyID 1 copies every row, and KeyID 2 copies only the selected rows.
            If KeyID = 1 OrElse Grd.SelectedIndices.Contains(i) Then
                For j As Integer = 0 To Grd.Columns.Count - 1
                    If j > 0 Then Copystr &= vbTab
                    ' Each item must have a subitem for every column, or this index is out of
                    ' range.
                    Copystr &= Grd.Items(i).SubItems(j).Text
                Next
                Copystr &= vbCrLf
            End If
        Next
        ' The text holds at least the header's line break, so it is never empty.
        Clipboard.SetText(Copystr)
    End Sub

    Private Sub tsmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmCopySelection.Click, tsmCopyAll.Click
        ' Both copy menu items go through the grid's key handler with key arguments that carry no key.
        Grd_KeyDown(sender, New KeyEventArgs(Keys.None))
    End Sub

#End Region

#Region " スレッドからのコントロール操作 "
    Private Sub RefreshSts(ByVal strText As String)
        ' The conversion runs on a worker thread, so the status bar is set on the UI thread.
        If InvokeRequired Then Invoke(New Action(Of String)(AddressOf RefreshSts), strText) : Return
        ' Invoke is synchronous, so the worker continues only after the text is set.
        tss1.Text = strText
        ' Refresh repaints the status strip at once, so the text shows while the UI thread is
        ' busy.
        SS.Refresh()
    End Sub

    Private Sub GrdSetText(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strText As String)
        ' Row and column must already exist in Grd; this only replaces a subitem's text.
        If InvokeRequired Then Invoke(New Action(Of Integer, Integer, String)(AddressOf GrdSetText), intRow, intCol, strText) : Return
        Grd.Items(intRow).SubItems(intCol).Text = strText
    End Sub

    Private Function GrdGetText(ByVal intRow As Integer, ByVal intCol As Integer) As String
        ' Invoke returns Object, so the result is converted back with CStr.
        If InvokeRequired Then Return CStr(Invoke(New Func(Of Integer, Integer, String)(AddressOf GrdGetText), intRow, intCol))
        Return Grd.Items(intRow).SubItems(intCol).Text
    End Function

    Private Function MeasureWidth(ByVal fnt As Font) As Single
        ' Measured on the UI thread: on Mono, drawing on the window from the worker thread
        ' corrupts memory and ends the program.
        If InvokeRequired Then Return CSng(Invoke(New Func(Of Font, Single)(AddressOf MeasureWidth), fnt))
        ' Measures m_strBaseString in the form's own Graphics. Using disposes it when the width
        ' has been read.
        Using g As Graphics = CreateGraphics()
            Return g.MeasureString(m_strBaseString, fnt).Width
        End Using
    End Function

    ''' <summary>
    ''' The overwrite question asked from the worker thread: Yes/No on the UI thread.
    ''' </summary>
    Private Function MsgBoxReturn(ByVal strMessage As String) As DialogResult
        If InvokeRequired Then Return CType(Invoke(New Func(Of String, DialogResult)(AddressOf MsgBoxReturn), strMessage), DialogResult)
        ' Passing Me makes the dialog modal to this form. The caller gets Yes or No back through
        ' Invoke.
        Return MessageBox.Show(Me, strMessage, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Public Sub MyClock(ByVal sender As Object)
        ' Each tick paints the wait labels, then moves the last colour and size to the front, so
        ' the pattern appears to move.
        If InvokeRequired Then Invoke(New Action(Of Object)(AddressOf MyClock), New Object() {Me}) : Return
        pnlWait.SuspendLayout()
        ' m_lblWaits and m_lstSizes must have at least as many entries as m_lstColors.
        For intIdx As Integer = 0 To m_lstColors.Count - 1
            m_lblWaits(intIdx).BackColor = m_lstColors(intIdx)
            m_lblWaits(intIdx).Size = New Size(m_lstSizes(intIdx), m_lstSizes(intIdx))
        Next
        pnlWait.ResumeLayout()

        ' The rotation takes the last entry and puts it first, so colours [R, G, B] become [B, R,
        ' G] for the next tick.
        SyncLock m_lstColors
            Dim clr As Color = m_lstColors(m_lstColors.Count - 1)
            m_lstColors.RemoveAt(m_lstColors.Count - 1)
            m_lstColors.Insert(0, clr)
        End SyncLock

        SyncLock m_lstSizes
            Dim intSize As Integer = m_lstSizes(m_lstSizes.Count - 1)
            m_lstSizes.RemoveAt(m_lstSizes.Count - 1)
            m_lstSizes.Insert(0, intSize)
        End SyncLock
    End Sub
#End Region

#Region " iniファイル書き込み・読み込み "
    ''' <summary>
    ''' <para>コントロールをiniファイルに書き込み</para>
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniFileWrite() As Boolean
        ' Kept outside Try so the catch can show the path it tried.
        Dim IniFilePath As String = String.Empty
        Try
            'アプリケーションのスタートアッププスとゲット＋ファイル名をiniに書き換える
            '直下にある名前をファイル名取得"CrystalReportPageResize.exe"部分を切り出して任意のini名に置き換え".ini"を連結する
            IniFilePath = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
            ' False overwrites any earlier file rather than appending, so the line order always
            ' starts fresh.
            Using sw As New IO.StreamWriter(IniFilePath, False)
                ' The first line is checked by IniFileRead against m_ChekString using the host
                ' name. A file written on another host fails that check.
                sw.WriteLine(Me.GetEncryptString(m_ChekString, System.Net.Dns.GetHostName))
                ' Each setting takes one line, and its position is its key. IniFileRead reads the
                ' same indexes, 1 to 28 here.
                sw.WriteLine(rdoBig1.Checked.ToString)
                sw.WriteLine(rdoBig2.Checked.ToString)
                sw.WriteLine(rdoBig3.Checked.ToString)
                sw.WriteLine(rdoSmall1.Checked.ToString)
                sw.WriteLine(rdoSmall2.Checked.ToString)
                sw.WriteLine(rdoSmall3.Checked.ToString)
                sw.WriteLine(rdoDirectSet.Checked.ToString)
                sw.WriteLine(NumHorizontal.Value.ToString)
                sw.WriteLine(numVertical.Value.ToString)
                sw.WriteLine(rdoFontZoom.Checked.ToString)
                sw.WriteLine(rdoFontDirect.Checked.ToString)
                sw.WriteLine(rdoFontSize.Checked.ToString)
                sw.WriteLine(numFontZoom.Value.ToString)
                sw.WriteLine(TxtPoint.Text)
                sw.WriteLine(chkFont.Checked.ToString)
                sw.WriteLine(btnFont.Text)
                sw.WriteLine(cmbPaperSize.Text)
                sw.WriteLine(cmbPaperOrient.Text)
                sw.WriteLine(rdoOutAuto.Checked.ToString)
                sw.WriteLine(rdoOutManual.Checked.ToString)
                sw.WriteLine(txtOutPath.Text)
                sw.WriteLine(chkOverWrite.Checked.ToString)
                sw.WriteLine(txtPrefixLeft.Text)
                sw.WriteLine(txtPrefixRight.Text)
                sw.WriteLine(m_strSvrName)
                sw.WriteLine(m_strDbName)
                sw.WriteLine(m_strUsrName)
                ' The password is encrypted for the current user, so the file does not show it.
                sw.WriteLine(Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(m_strPassword), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser)))
                'ウィンドウ状態を保持
                Select Case WindowState
                    '保存時に最大化してたら
                    Case FormWindowState.Maximized
                        ' Two zeros mark the maximised state. IniFileRead checks only the first of
                        ' them.
                        sw.WriteLine("0")
                        sw.WriteLine("0")
                        '保存時に通常ウィンドウなら
                    Case FormWindowState.Normal
                        sw.WriteLine(Me.Width)
                        sw.WriteLine(Me.Height)
                        '保存時に最小化ならデフォルトサイズで
                    Case FormWindowState.Minimized
                        ' A minimised size is not saved, so the default size is restored instead.
                        sw.WriteLine(DefaultSize.Width)
                        sw.WriteLine(DefaultSize.Height)
                End Select
                ' An empty line keeps the line count fixed when no file dialog exists yet.
                If m_ofd Is Nothing Then sw.WriteLine(String.Empty) Else sw.WriteLine(m_ofd.InitialDirectory)


                sw.Close()
            End Using
            Return True
        Catch ex As Exception
            ' The message shows the path so the user can see which file could not be written.
            MsgBox("It failed to write configuration file." & vbCrLf & IniFilePath, , "Confirmation")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' <para>iniファイルからコントロールに設定を反映</para>
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniFileRead() As Boolean
        'ファイルへのパスを取得
        Dim IniFilePath As String = String.Empty

        Try
            '直下にある名前をファイル名取得"CrystalReportPageResize.exe"部分を切り出して任意のini名に置き換え".ini"を連結する
            IniFilePath = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")

            'ファイルが存在すれば内容を読み込んでフォーム上に再現する
            If IO.File.Exists(IniFilePath) Then

                'ファイルの内容を配列へ
                Dim IniFileContent() As String = IO.File.ReadAllLines(IniFilePath)

                ' If the check line does not match, False is returned before any control changes.
                If Not GetDecryptString(IniFileContent(0), System.Net.Dns.GetHostName) = m_ChekString Then Return False

                'チェックボックス
                rdoBig1.Checked = CBool(IniFileContent(1))
                rdoBig2.Checked = CBool(IniFileContent(2))
                rdoBig3.Checked = CBool(IniFileContent(3))
                rdoSmall1.Checked = CBool(IniFileContent(4))
                rdoSmall2.Checked = CBool(IniFileContent(5))
                rdoSmall3.Checked = CBool(IniFileContent(6))
                rdoDirectSet.Checked = CBool(IniFileContent(7))
                ' A missing line or text that will not convert throws and returns False. Controls
                ' set before that line keep their new values.
                NumHorizontal.Value = CInt(IniFileContent(8))
                numVertical.Value = CInt(IniFileContent(9))
                rdoFontZoom.Checked = CBool(IniFileContent(10))
                rdoFontDirect.Checked = CBool(IniFileContent(11))
                rdoFontSize.Checked = CBool(IniFileContent(12))
                numFontZoom.Value = CInt(IniFileContent(13))
                TxtPoint.Text = IniFileContent(14)
                chkFont.Checked = CBool(IniFileContent(15))
                btnFont.Text = IniFileContent(16)
                cmbPaperSize.Text = IniFileContent(17)
                cmbPaperOrient.Text = IniFileContent(18)
                rdoOutAuto.Checked = CBool(IniFileContent(19))
                rdoOutManual.Checked = CBool(IniFileContent(20))
                txtOutPath.Text = IniFileContent(21)
                chkOverWrite.Checked = CBool(IniFileContent(22))
                txtPrefixLeft.Text = IniFileContent(23)
                txtPrefixRight.Text = IniFileContent(24)
                m_strSvrName = IniFileContent(25)
                m_strDbName = IniFileContent(26)
                m_strUsrName = IniFileContent(27)
                Try
                    ' Unprotect succeeds only for the same Windows user. Any failure, including
                    ' text that is not Base64, goes to the Catch below.
                    m_strPassword = System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(IniFileContent(28)), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
                Catch ex As Exception
                    ' A password that an earlier version saved as plain text is taken as it is,
                    ' and is encrypted at the next save.
                    m_strPassword = IniFileContent(28)
                End Try
                If IniFileContent(29) = "0" Then
                    WindowState = FormWindowState.Maximized
                Else
                    'フォームの大きさ
                    Me.Width = CInt(IniFileContent(29))
                    Me.Height = CInt(IniFileContent(30))
                End If
                'フォルダオープンの初期場所
                If Not IniFileContent(31) = String.Empty Then
                    'ファイルダイアログ既定のフォルダ設定
                    m_ofd.InitialDirectory = IniFileContent(31)
                End If

                '間違ったので廃止（1.4.8.0)
                btnCredit.Visible = False
                tsmCredit.Visible = False
            Else
                ' With no ini file, the caution dialog is shown and the method still returns True.
                Using frm As New FrmCaution
                    frm.ShowDialog()
                    frm.Dispose()
                End Using
            End If

            Return True
        Catch ex As Exception
            ' Any exception while reading is reported only as False, with no message.
            Return False
        End Try
    End Function
#End Region

End Class
