' Analyzes Crystal Reports documents through the CRAXDDRT library by walking sections, report
' objects and subreports, collecting condition formulas and report-level formula text, and adding
' line, character, comment, token and branch counts into m_dcmColCnt slots indexed by m_ColIdx.
' AnalyzeReport drives the walk and passes each formula to Analyze_Formula_Sub, either directly or
' through Analyze_Formula, which reads formula indexes from the m_objFormula tables. The shared
' m_blnCancel flag is set when the user declines to continue after an error, and the walk stops at
' the next check. Grd holds one row per .rpt file with columns in m_ColIdx order, and the Grd,
' RefreshSts and MyClock helpers use Invoke so callers on other threads can update the form. A
' pair of Rijndael helpers encrypts strings to Base64 and back using a key derived from a
' password.
Partial Public Class FrmCrAnalyzer
    Inherits Form

    ''' <summary>
    ''' Member order is the ListView subitem index of each column and also the slot index into
    ''' m_dcmColCnt, so inserting or reordering members shifts every later column.
    ''' </summary>
    Private Enum m_ColIdx
        Row '行
        Nm '名前
        Tbl 'テーブル数
        TblMem 'テーブル内容
        Sec '節数
        Grp 'グループ数
        Sort 'ソート式数
        FilFmr '選択式数
        FilPrm 'パラメータ数
        FilSum '集計数
        FilSql 'SQL選択数

        All '全ての字数
        Line 'ラインオブジェクト数
        LineS 'ライン斜め
        LineV 'ライン縦
        LineH 'ライン横
        Box 'ボックス数
        Txt 'テキスト数
        Fix '固定値数
        Fil 'ファイルオブジェクト数
        SRpt '副帳票
        BFil 'バイナリーファイルオブジェクト数
        Chart 'グラフオブジェクト数
        Cros 'クロス表オブジェクト数
        Map 'マップオブジェクト数
        Olap
        Pic
        EdtCnt '編集回数
        TtlTm '編集時間
        DtCre '作成日
        DtUpd '更新日
        Ppi
        PmUp '余白上
        PmDw '余白下
        PmLt '余白左
        PmRt '余白右
        ''' <summary>
        ''' Formula through FrmRto are counters that Analyze_Formula_Sub raises while it scans
        ''' formula text.
        ''' </summary>
        Formula '式の数
        CrCode 'クリスタル専用関数の数
        VbCode 'VB関数の数
        FmrFct '式文列関数の数
        FrmIf 'IF条件分岐の数
        ''' <summary>
        ''' Raised once per non-blank line after the text is split on carriage returns.
        ''' </summary>
        FrmRows '式の行数
        FrmChrs '式の文字数
        FrmCode '式のフィールド文字数
        FrmCmt '式のノート文字数
        FrmRto '式のノート率
        ''' <summary>
        ''' The members from here to the end hold processing status rather than formula statistics.
        ''' </summary>
        St '開始時間
        Ed '終了時間
        Sts 'プロセス状況
        Cmt 'メモ
    End Enum

    ''' <summary>
    ''' DocMst is always the top-level report, even when this calls itself for a subreport, so the
    ''' formula syntax is read from that report throughout.
    ''' </summary>
    Private Sub AnalyzeReport(ByVal DocMst As CRAXDDRT.Report, ByRef Doc As CRAXDDRT.Report)
        If m_blnCancel Then
            Exit Sub
        End If
        ' An error in one section or object asks the user whether to go on, so one bad item does
        ' not end the whole report.
        For Each objSec As CRAXDDRT.Section In Doc.Sections
            Try
                If m_blnCancel Then
                    Exit Sub
                End If
                RefreshSts("SectionFormula:" & objSec.Name)
                Analyze_Formula(DocMst, objSec, m_objFormulaSec)

                For Each ObjRpt As Object In objSec.ReportObjects
                    Try
                        If m_blnCancel Then
                            Exit Sub
                        End If
                        Dim strObjType As String
                        strObjType = ""
                        ' Line and box objects map to an empty type and are skipped for formula
                        ' scanning, but they still get a status update.
                        Select Case CType(ObjRpt.kind, CRAXDDRT.CRObjectKind)
                            Case CRAXDDRT.CRObjectKind.crFieldObject
                                strObjType = "crFieldObject"
                            Case CRAXDDRT.CRObjectKind.crTextObject
                                strObjType = "crTextObject"
                            Case CRAXDDRT.CRObjectKind.crLineObject
                                strObjType = ""
                            Case CRAXDDRT.CRObjectKind.crBoxObject
                                strObjType = ""
                            Case CRAXDDRT.CRObjectKind.crSubreportObject
                                strObjType = "crSubreportObject"
                            Case CRAXDDRT.CRObjectKind.crOleObject
                                strObjType = "crOleObject"
                            Case CRAXDDRT.CRObjectKind.crGraphObject
                                strObjType = "crGraphObject"
                            Case CRAXDDRT.CRObjectKind.crCrossTabObject
                                strObjType = "crCrossTabObject"
                            Case CRAXDDRT.CRObjectKind.crBlobFieldObject
                                strObjType = "crBlobFieldObject"
                            Case CRAXDDRT.CRObjectKind.crMapObject
                                strObjType = "crMapObject"
                            Case CRAXDDRT.CRObjectKind.crOlapGridObject
                                strObjType = "crOlapGridObject"
                        End Select

                        RefreshSts(strObjType & "Formula:" & ObjRpt.name)

                        If Not strObjType = "" Then
                            ' Each object kind is checked against all eight condition-formula
                            ' tables, and Analyze_Formula treats an index the object does not
                            ' support as an empty formula.
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaCmn, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaBdr, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaNum, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaYmd, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaTme, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaFnt, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaInd, strObjType)
                            Analyze_Formula(DocMst, ObjRpt, m_objFormulaLnk, strObjType)
                        End If
                        If CType(ObjRpt.kind, CRAXDDRT.CRObjectKind) = CRAXDDRT.CRObjectKind.crCrossTabObject Then
                            'Cross Tab Object
                        End If

                        If CType(ObjRpt.kind, CRAXDDRT.CRObjectKind) = CRAXDDRT.CRObjectKind.crSubreportObject Then
                            '副帳票
                            Dim SubRptObj As CRAXDDRT.SubreportObject = ObjRpt
                            ' Recursion opens the subreport and walks its sections and its own
                            ' report-level formulas with the same counters.
                            AnalyzeReport(DocMst, SubRptObj.OpenSubreport)
                        End If
                    Catch ex As Exception
                        If MsgBox(ex.Message & vbCrLf _
                                  & "Document:" & CObj(Doc).Name & vbCrLf _
                                  & "Section:" & objSec.Name & vbCrLf _
                                  & "Object:" & ObjRpt.Name & vbCrLf _
                                  & "Do you want to continue this still processing?" & vbCrLf _
                                  , MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                            ' Setting the flag does not leave the loop here; the check at the top
                            ' of the next object or section does that.
                            m_blnCancel = True
                        End If
                    End Try
                Next

            Catch ex As Exception
                If MsgBox(ex.Message & vbCrLf _
                          & "Document:" & CObj(Doc).Name & vbCrLf _
                          & "Section:" & objSec.Name & vbCrLf _
                          & "Do you want to continue this still processing?" & vbCrLf _
                          , MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                    m_blnCancel = True
                End If
            End Try
        Next
        Dim strLocation As String
        strLocation = String.Empty
        Try
            ' strLocation records which collection was being read so the error prompt can name it.
            strLocation = "FormulaFields"
            For Each obj As CRAXDDRT.FormulaFieldDefinition In Doc.FormulaFields
                Analyze_Formula_Sub(DocMst, obj.Text)
            Next

            strLocation = "GroupNameFields"
            For Each obj As CRAXDDRT.GroupNameFieldDefinition In Doc.GroupNameFields
                Analyze_Formula_Sub(DocMst, obj.GroupNameConditionFormula)
            Next
            strLocation = "SQLExpressionFields"

            For Each obj As CRAXDDRT.SQLExpressionFieldDefinition In Doc.SQLExpressionFields
                ' SQL expression text is scanned with SQL comment rules instead of the report's
                ' formula syntax.
                Analyze_Formula_Sub(DocMst, obj.Text, True)
            Next

            'レコード選択式
            Analyze_Formula_Sub(DocMst, Doc.RecordSelectionFormula)

            'グループ選択式
            Analyze_Formula_Sub(DocMst, Doc.GroupSelectionFormula)

        Catch ex As Exception
            If MsgBox(ex.Message & vbCrLf & "Error location：" & strLocation & vbCrLf & "Do you want to continue this still processing?" & vbCrLf _
                      , MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                m_blnCancel = True
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Column 1 of each enmArray row holds the condition-formula index passed to ConditionFormula,
    ''' and only that column is read here.
    ''' </summary>
    Private Sub Analyze_Formula(ByVal DocMst As CRAXDDRT.Report, ByVal ObjRpt As Object, ByVal enmArray(,) As Object, Optional ByVal strFieldType As String = "")
        Dim strLocation As String
        strLocation = String.Empty

        For inti As Integer = 0 To enmArray.GetUpperBound(0)
            Try
                Dim strFormula As String
                strFormula = String.Empty
                Try
                    ' Some indexes do not apply to every object kind, so a failed read counts as
                    ' an empty formula and the loop goes on.
                    strFormula = ObjRpt.ConditionFormula(CInt(enmArray(inti, 1)))
                Catch ex As Exception
                    strFormula = String.Empty
                End Try
                If strFormula Is Nothing OrElse strFormula = String.Empty Then
                    Continue For
                End If
                Analyze_Formula_Sub(DocMst, strFormula)

            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Works line by line. It first turns the comment marker into an apostrophe, then does a
    ''' quote-aware split into code and comment, and then splits the code into words to count tokens
    ''' and branch keywords.
    ''' </summary>
    Private Sub Analyze_Formula_Sub(ByVal DocMst As CRAXDDRT.Report, ByVal strFormula As String, Optional ByVal blnSqlSyntax As Boolean = False)
        If strFormula Is Nothing OrElse strFormula = String.Empty Then
            Exit Sub
        End If

        For Each strLine As String In strFormula.Split(ControlChars.Cr)
            ' Tabs become spaces and Trim also removes the line feed left over from a CR LF pair,
            ' so a line holding only whitespace is skipped.
            strLine = strLine.Replace(ControlChars.Tab, Space(1)).Trim
            If strLine = String.Empty Then
                Continue For
            End If
            m_dcmColCnt(m_ColIdx.FrmRows) += 1D

            'コメント文
            If blnSqlSyntax Then
                ' The two-character marker is replaced by two characters, so line lengths stay the
                ' same while the apostrophe scan below finds the comment start.
                strLine = strLine.Replace("--", "'X")
            ElseIf DocMst.LastGetFormulaSyntax = CRAXDDRT.CRFormulaSyntax.crCrystalSyntax Then
                ' Crystal "//" comments get the same treatment. Formula, CrCode and VbCode grow by
                ' one per non-blank line, not per formula. The syntax is always read from DocMst,
                ' including for subreports.
                strLine = strLine.Replace("//", "'X")
                m_dcmColCnt(m_ColIdx.Formula) += 1D
                m_dcmColCnt(m_ColIdx.CrCode) += 1D
            Else
                m_dcmColCnt(m_ColIdx.Formula) += 1D
                m_dcmColCnt(m_ColIdx.VbCode) += 1D
            End If

            Dim strCmdChk As String
            Dim strCmt As String
            strCmdChk = String.Empty
            strCmt = String.Empty

            '""型文字
            Dim strPcs() As String = strLine.Split(Chr(34))
            For intPs As Integer = 0 To strPcs.Length - 1
                If intPs > 0 Then
                    strCmdChk += """"
                End If

                If (intPs + 1) Mod 2 <> 0 Then
                    Dim intIndex As Integer = strPcs(intPs).IndexOf("'")
                    If intIndex <> -1 Then
                        strCmdChk += strPcs(intPs).Remove(intIndex)
                        ' Example: for the line x := "a b" 'X note, which is 18 characters, the
                        ' code part x := "aXb" plus a space is 11 characters and the comment 'X
                        ' note is the remaining 7.
                        strCmt = strLine.Remove(0, strCmdChk.Length)
                        Exit For
                    End If
                Else
                    ' Spaces inside a literal become X so the whole literal stays one word when
                    ' the code is split on spaces.
                    strPcs(intPs) = strPcs(intPs).Replace(Space(1), "X")
                End If
                strCmdChk += strPcs(intPs)
            Next

            ' FrmChrs always equals FrmCode plus FrmCmt for each line, because the comment is
            ' taken as everything after the code prefix.
            m_dcmColCnt(m_ColIdx.FrmChrs) += strLine.Length
            m_dcmColCnt(m_ColIdx.FrmCode) += strCmdChk.Length
            m_dcmColCnt(m_ColIdx.FrmCmt) += strCmt.Length
            If Not strCmdChk = String.Empty Then
                ' Padding operators with spaces makes each operator its own token, so x := "aXb"
                ' becomes the tokens x, :, =, "aXb", and FmrFct grows by 4.
                strCmdChk = strCmdChk. _
                    Replace("+", " + "). _
                    Replace("-", " - "). _
                    Replace("/", " / "). _
                    Replace("*", " * "). _
                    Replace("^", " ^ "). _
                    Replace("=", " = "). _
                    Replace("&", " & ")


                strCmdChk = strCmdChk.Replace("{", Space(1)). _
                    Replace("}", Space(1)). _
                    Replace("(", Space(1)). _
                    Replace(")", Space(1)). _
                    Replace(",", Space(1))

                For Each strWrd As String In strCmdChk.Split(Space(1))
                    If strWrd.Trim = String.Empty Then
                        Continue For
                    End If

                    m_dcmColCnt(m_ColIdx.FmrFct) += 1D

                    Select Case strWrd.Trim.ToUpper
                        ' Matching is case-insensitive and on whole tokens only, so a name that
                        ' merely contains IF is not counted.
                        Case "IF", "SELECT", "IIF", "SWITCH", "CHOOSE"
                            m_dcmColCnt(m_ColIdx.FrmIf) += 1D
                    End Select
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds each .rpt path (the extension is checked without regard to case) as a new row, or
    ''' selects the existing row when the same path is already listed, again ignoring case.
    ''' </summary>
    Private Sub GrdAddFiles(ByVal strFiles() As String)
        Try
            Grd.SelectedIndices.Clear()
            Refresh()
            Cursor.Current = Cursors.WaitCursor


            Dim blnFound As Boolean = False

            For Each strFile As String In strFiles
                '拡張子「.rpt」のみ処理
                If System.IO.Path.GetExtension(strFile).ToLower = ".rpt" Then
                    Cursor.Current = Cursors.WaitCursor

                    '同じ名前のファイル名をクリア
                    Dim intRidx As Integer
                    intRidx = -1
                    For intPs As Integer = 0 To Grd.Items.Count - 1
                        If Grd.Items(intPs).SubItems(m_ColIdx.Nm).Text.ToLower = strFile.ToLower Then
                            intRidx = intPs
                            Exit For
                        End If
                    Next

                    If intRidx = -1 Then
                        ' GetFields on an enum also returns its hidden value field, so Count minus
                        ' one is the member count, and the row array gets a cell for every column
                        ' index.
                        Dim intColCnt As Integer = GetType(m_ColIdx).GetFields.Count - 1

                        Dim strRow(intColCnt) As String
                        strRow(m_ColIdx.Nm) = strFile
                        Grd.Items.Add(New System.Windows.Forms.ListViewItem(strRow))
                        m_ofd.InitialDirectory = System.IO.Path.GetDirectoryName(strFile)

                        intRidx = Grd.Items.Count - 1
                        ' Row numbers are 1-based, so the new last row gets the new item count.
                        Grd.Items(intRidx).SubItems(m_ColIdx.Row).Text = Grd.Items.Count
                        Grd.Items(intRidx).EnsureVisible()
                    End If
                    ' Both new and already-listed files end up selected, because the selection was
                    ' cleared at the start.
                    Grd.SelectedIndices.Add(intRidx)
                    blnFound = True
                End If
            Next

            Grd.Select()
            RefreshSts("")

            If Not blnFound Then
                MsgBox("Please include the extension "".Rpt"" Crystal report file at least one or more of.", MsgBoxStyle.OkOnly, "Confirmation")
            End If


        Catch ex As Exception

        Finally
            ' The wait cursor is put back even when adding a row throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Writes 1-based numbers from intRowSt to the end. For example, after the row at index 2 is
    ''' removed, passing 2 renumbers only the rows that moved up.
    ''' </summary>
    Private Sub GrdRenumber(Optional ByVal intRowSt As Integer = 0)
        For intRow As Integer = intRowSt To Grd.Items.Count - 1
            Grd.Items(intRow).SubItems(m_ColIdx.Row).Text = (intRow + 1)

        Next
    End Sub
    ''' <summary>
    ''' Output is Base64 so the ciphertext can be stored as text, and GetDecryptString reverses it
    ''' only when it is given the same password.
    ''' </summary>
    Private Function GetEncryptString(ByVal sourceString As String, ByVal password As String) As String
        Dim SourceBytes As Byte()
        Dim Encryptor As System.Security.Cryptography.ICryptoTransform
        Dim Key() As Byte
        Dim IV() As Byte

        '暗号化オブジェクトの生成
        Dim rijndael As New System.Security.Cryptography.RijndaelManaged()

        '共有鍵と初期化ベクトルを取得
        Call GenerateKeyFromPassword(password, rijndael.KeySize, Key, rijndael.BlockSize, IV)
        rijndael.Key = Key
        rijndael.IV = IV

        '暗号化する文字列をバイト配列に
        SourceBytes = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '暗号化オブジェクト（ICryptoTransform）を作成
        Encryptor = rijndael.CreateEncryptor()

        '暗号化実行
        Dim result As Byte() = Encryptor.TransformFinalBlock(SourceBytes, 0, SourceBytes.Length)
        Encryptor.Dispose()

        'Base64文字列に変換
        Return (System.Convert.ToBase64String(result))
    End Function
    ''' <summary>
    ''' Derives the same key and IV as GetEncryptString from the password; a wrong password or
    ''' altered text usually fails inside TransformFinalBlock.
    ''' </summary>
    Private Function GetDecryptString(ByVal sourceString As String, ByVal password As String) As String
        Dim encrypted As Byte()
        Dim Decryptor As System.Security.Cryptography.ICryptoTransform
        Dim Key() As Byte
        Dim IV() As Byte

        '暗号化オブジェクトの生成
        Dim rijndael As New System.Security.Cryptography.RijndaelManaged()

        '共有鍵と初期化ベクトルを取得
        Call GenerateKeyFromPassword(password, rijndael.KeySize, Key, rijndael.BlockSize, IV)
        rijndael.Key = Key
        rijndael.IV = IV

        '複号する文字列をバイト配列に
        encrypted = System.Convert.FromBase64String(sourceString)

        '暗号化オブジェクト（ICryptoTransform）を作成
        Decryptor = rijndael.CreateDecryptor()

        '複号実行
        Dim result As Byte() = Decryptor.TransformFinalBlock(encrypted, 0, encrypted.Length)
        Decryptor.Dispose()

        '文字列に変換
        Return System.Text.Encoding.UTF8.GetString(result)
    End Function
    ''' <summary>
    ''' Key and IV come from one Rfc2898DeriveBytes stream, the key from the first bytes and the IV
    ''' from the next, so both helpers must request them in this order and with these sizes.
    ''' </summary>
    Private Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key() As Byte, ByVal blockSize As Integer, ByRef iv() As Byte)
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("TaroExample")
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(password, salt)

        'パスワードを拡張
        deriveBytes.IterationCount = 1000

        '共有キーを取得
        key = deriveBytes.GetBytes(keySize \ 8)

        '初期化ベクトルを取得
        iv = deriveBytes.GetBytes(blockSize \ 8)

    End Sub

    ''' <summary>
    ''' Both copy menu items forward to Grd_KeyDown with their own sender and no key pressed.
    ''' </summary>
    Private Sub tsmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmCopySelection.Click, tsmCopyAll.Click
        Grd_KeyDown(sender, New KeyEventArgs(Keys.None))
    End Sub

    Private Sub RefreshSts(ByVal strText As String)
        ' When called off the UI thread it re-enters itself through Invoke, so the control update
        ' always runs on the thread that owns the form.
        If InvokeRequired Then Invoke(New Action(Of String)(AddressOf RefreshSts), strText) : Return
        tss1.Text = strText
        ' Repainting at once lets the status show during long synchronous work.
        SS.Refresh()
    End Sub
    Private Sub GrdSetText(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strText As String)
        If InvokeRequired Then Invoke(New Action(Of Integer, Integer, String)(AddressOf GrdSetText), intRow, intCol, strText) : Return
        Grd.Items(intRow).SubItems(intCol).Text = strText
    End Sub
    Private Function GrdGetText(ByVal intRow As Integer, ByVal intCol As Integer) As String
        ' The outer array is Invoke's argument list and the inner array is the single Object
        ' handed to GrdGetText2, which unpacks it and calls back on the UI thread.
        If InvokeRequired Then Return CStr(Invoke(New Func(Of Object, String)(AddressOf GrdGetText2), New Object() {New Object() {intRow, intCol}}))
        Return Grd.Items(intRow).SubItems(intCol).Text
    End Function
    Private Function GrdGetText2(ByVal objPrm As Object) As String
        Dim objAry As Object() = CType(objPrm, Object())
        Return GrdGetText(CInt(objAry(0)), CInt(objAry(1)))
    End Function
    ''' <summary>
    ''' Each call shows the current colors and sizes on the wait labels and then rotates both lists
    ''' by one, so repeated calls make the pattern appear to move; m_lblWaits needs at least as many
    ''' labels as m_lstColors has entries.
    ''' </summary>
    Public Sub MyClock(ByVal sender As Object)
        If InvokeRequired Then Invoke(New Action(Of Object)(AddressOf MyClock), New Object() {Me}) : Return
        pnlWait.SuspendLayout()

        'サイズ書き換え
        For intIdx As Integer = 0 To m_lstColors.Count - 1
            m_lblWaits(intIdx).BackColor = m_lstColors(intIdx)
            m_lblWaits(intIdx).Size = New Size(m_lstSizes(intIdx), m_lstSizes(intIdx))
        Next
        pnlWait.ResumeLayout()

        SyncLock m_lstColors
            ' Moving the last entry to the front means that on the next call each label gets the
            ' value its neighbour showed this time.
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


End Class
