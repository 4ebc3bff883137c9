' Handles the form's lifecycle and its file-list editing for a tool that converts Crystal report
' files. Load fills the lookup lists, the paper-size combo and the file, folder and font dialogs,
' then may queue the desktop's *.rpt files. Shown reads the ini settings, and closing writes them
' and releases dialogs and child forms. The add/delete and move handlers share m_blnEventEnabled
' as a re-entry guard: they clear it while working and restore it in Finally, and it is first set
' only at the end of Load.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FrmCrResizer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls' events.
    ''' </summary>
    Private WithEvents pnlBtn As System.Windows.Forms.Panel
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Ppi As System.Windows.Forms.ColumnHeader
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents btnFont As System.Windows.Forms.Button
    Private WithEvents SRpt As System.Windows.Forms.ColumnHeader
    Private WithEvents cmbPaperOrient As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents NumHorizontal As System.Windows.Forms.NumericUpDown

#Region "Form load (FormInitialize)"
    Private Sub My_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends CST_Version to the designer's caption text.
        Me.Text += CST_Version

        'FormInitialize
        Me.m_lblWaits = New Label() {lblWait0, lblWait1, lblWait2, lblWait3, lblWait4, lblWait5, lblWait6, lblWait7}
        ' The color list, the size list and m_lblWaits each hold eight entries, so adding to one
        ' alone leaves their lengths unequal.
        m_lstColors.Add(Color.FromArgb(211, 226, 206))
        m_lstColors.Add(Color.FromArgb(176, 210, 167))
        m_lstColors.Add(Color.FromArgb(115, 186, 96))
        m_lstColors.Add(Color.FromArgb(58, 193, 22))
        m_lstColors.Add(Color.FromArgb(54, 181, 20))
        m_lstColors.Add(Color.FromArgb(50, 170, 19))
        m_lstColors.Add(Color.FromArgb(48, 163, 18))
        m_lstColors.Add(Color.FromArgb(9, 126, 25))

        ' Sizes run from 3 to 10 in steps of one, matching the eight colors above.
        m_lstSizes.Add(3)
        m_lstSizes.Add(4)
        m_lstSizes.Add(5)
        m_lstSizes.Add(6)
        m_lstSizes.Add(7)
        m_lstSizes.Add(8)
        m_lstSizes.Add(9)
        m_lstSizes.Add(10)

        'Set the paper size selection box.
        Dim lstPaperKind As New ArrayList
        ' Key -1 marks the "No change" entry, apart from the PaperSize keys that follow.
        lstPaperKind.Add(New DictionaryEntry(-1, "No change"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.DefaultPaperSize, "Default"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.Paper10x14, "Paper10x14"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.Paper11x17, "Paper11x17"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperA3, "PaperA3"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperA4, "PaperA4"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperA4Small, "PaperA4Small"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperA5, "PaperA5"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperB4, "PaperB4"))
        lstPaperKind.Add(New DictionaryEntry(PaperSize.PaperB5, "PaperB5"))
        ' Each item is a DictionaryEntry, so ValueMember "Key" makes SelectedValue return -1 or a
        ' PaperSize, while DisplayMember "Value" shows the text.
        cmbPaperSize.DataSource = lstPaperKind
        cmbPaperSize.ValueMember = "Key"
        cmbPaperSize.DisplayMember = "Value"
        ' Needs items already present in the designer's combo, or setting index 0 throws.
        cmbPaperOrient.SelectedIndex = 0

        'Set CommonDialog.
        txtOutPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        With m_fbd
            .Description = "Please select the destination folder."
            .RootFolder = Environment.SpecialFolder.Desktop
            ' If the desktop folder is missing, both dialogs start at C:\Windows instead.
            If Directory.Exists(txtOutPath.Text) Then .SelectedPath = txtOutPath.Text Else .SelectedPath = "C:\Windows"
        End With
        With m_ofd
            ' Allows several .rpt files at once, and each name must exist when the dialog closes.
            .Multiselect = True
            .Filter = "RptFile(*.rpt)|*.rpt"
            .FilterIndex = 1
            .Title = "Please select the Crystal report files to be converted."
            .RestoreDirectory = True
            .CheckFileExists = True
            .CheckPathExists = True
            If Directory.Exists(txtOutPath.Text) Then .InitialDirectory = txtOutPath.Text Else .InitialDirectory = "C:\Windows"
        End With
        With m_fd
            ' The font dialog opens with btnFont's current font preselected.
            .Font = btnFont.Font
            .Color = SystemColors.ControlText
            .FontMustExist = True
            .AllowVerticalFonts = True
            .ShowColor = False
            .ShowEffects = True
            .FixedPitchOnly = False
            .AllowVectorFonts = True
        End With

        'Synchronize desktop *.rpt files to the list
        If Directory.Exists(txtOutPath.Text) Then
            ' GetFiles without a SearchOption searches only the folder itself, not its subfolders,
            ' and the prompt appears only when one or more files are found.
            Dim strRptFiles() As String = Directory.GetFiles(txtOutPath.Text, "*.rpt")
            If strRptFiles.Count > 0 AndAlso MsgBox("Do you want to add the ""*.rpt"" file from the desktop to the conversion list?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call GrdAddFiles(strRptFiles)
            End If
        End If

        ' Set last, so the guarded handlers ignore events raised while the controls above were
        ' being filled.
        Me.m_blnEventEnabled = True
    End Sub
#End Region

#Region "Form display (FormDisplay)"
    ''' <summary>
    ''' Settings are read only after the form has been displayed, not during Load.
    ''' </summary>
    Private Sub FrmCrResizer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '----- ini files loaded ------
        Call IniFileRead()
    End Sub
#End Region

#Region "Window close (FormExit)"
    ''' <summary>
    ''' IniFileWrite is skipped while btnCredit is visible.
    ''' </summary>
    Private Sub FrmCrResizer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '----- Output value of config file ------
        If btnCredit.Visible = False Then Call IniFileWrite()

        '----- The resource is released.
        If Not (m_fbd Is Nothing) Then m_fbd.Dispose()
        If Not (m_ofd Is Nothing) Then m_ofd.Dispose()
        If Not (m_FrmCrViewer Is Nothing) Then
            ' The single-line If covers both statements after Then, so Close and Dispose run only
            ' when the connect form exists, and only when the viewer form exists too.
            If Not (m_FrmCrConnect Is Nothing) Then m_FrmCrConnect.Close() : m_FrmCrConnect.Dispose()
            m_FrmCrViewer.Close()
            m_FrmCrViewer.Dispose()
        End If
        m_timerDelegate = Nothing
        m_timer = Nothing
        m_fbd = Nothing
        m_ofd = Nothing
        m_FrmCrViewer = Nothing
        m_FrmCrConnect = Nothing
        m_defPrt.Dispose()
        m_defPrt = Nothing

    End Sub
#End Region

#Region "File add, delete (btnFileAddDel)"
    ''' <summary>
    ''' One handler serves four controls, and the sender decides between adding and deleting.
    ''' </summary>
    Private Sub btnFileAddDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileAdd.Click, btnFileDel.Click, tsmFileAdd.Click, tsmFileDel.Click
        ' Returns at once while another guarded handler is running or Load has not finished.
        If Me.m_blnEventEnabled = False Then Exit Sub

        Try
            Me.m_blnEventEnabled = False
            If sender Is btnFileAdd OrElse sender Is tsmFileAdd Then
                ' Cancelling the dialog adds nothing, yet the section controls below are still
                ' updated.
                If m_ofd.ShowDialog = DialogResult.OK AndAlso m_ofd.FileNames.Count > 0 Then _
                    Call GrdAddFiles(m_ofd.FileNames)

            Else
                ' Deletion walks the list from the end, so removing an item never shifts the
                ' indices still to be checked, and GrdRenumber(0) then renumbers from the first
                ' row.
                Grd.BeginUpdate()

                '----- Delete file -----
                For intCnt As Integer = Grd.Items.Count - 1 To 0 Step -1
                    If Grd.SelectedIndices.Contains(intCnt) Then
                        Grd.Items.RemoveAt(intCnt)
                    End If
                Next intCnt

                '----- Renumbering -----
                Call GrdRenumber(0)

                Grd.EndUpdate()
            End If

            ' Section options are offered only when exactly one file is listed; otherwise the
            ' checkbox is cleared and the section list is emptied.
            If Grd.Items.Count = 1 Then
                'Only one file is displayed in the list
                chkSection.Enabled = True

            Else
                chkSection.Enabled = False
                chkSection.Checked = False
                lstSection.Items.Clear()
            End If

        Catch ex As Exception
            ' Any failure is shown to the user rather than raised.
            MsgBox(ex.Message)
        Finally
            ' Restores the guard even after an exception, so later clicks are not ignored.
            Me.m_blnEventEnabled = True
        End Try

    End Sub
#End Region

#Region "File up, down (btnFileUpDown)"
    Private Sub btnFileUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileUp.Click, btnFileDown.Click, tsmFileUp.Click, tsmFileDown.Click
        ' Same re-entry guard as the add/delete handler.
        If Me.m_blnEventEnabled = False Then Exit Sub

        Try
            Me.m_blnEventEnabled = False

            Dim rowMove As ListViewItem     'Move data
            Dim intMove As Integer          'Move the travel distance (-1 or +1)

            Grd.BeginUpdate()

            Dim intSelectIndex() As Integer
            ' With no selection this becomes 0 To -1, an empty array, so nothing moves.
            ReDim intSelectIndex(0 To Grd.SelectedIndices.Count - 1)
            Grd.SelectedIndices.CopyTo(intSelectIndex, 0)
            ' intMove is -1 for up and +1 for down.
            If sender Is btnFileUp OrElse sender Is tsmFileUp Then
                intMove = -1
            Else
                intMove = 1
            End If

            Dim blnMoved As Boolean = False
            ' Moving up scans from the top so each item drops into the slot just freed; with rows
            ' A B C D E and C, D selected, C goes to 1 (A C B D E), then D goes to 2 (A C D B E).
            If sender Is btnFileUp OrElse sender Is tsmFileUp Then
                For intCnt As Integer = 0 To Grd.Items.Count - 1
                    If intSelectIndex.Contains(intCnt) Then
                        ' Index 0 is checked first, so if the top row is selected the whole move
                        ' is abandoned and the block keeps its shape.
                        If intCnt = 0 Then Exit For
                        rowMove = Grd.Items.Item(intCnt)
                        Grd.Items.RemoveAt(intCnt)
                        Grd.Items.Insert(intCnt + intMove, rowMove)
                        blnMoved = True
                    End If
                Next intCnt

            Else
                ' Moving down mirrors this by scanning from the bottom, and a selected last row
                ' stops all moves.
                For intCnt As Integer = Grd.Items.Count - 1 To 0 Step -1
                    If intSelectIndex.Contains(intCnt) Then
                        If intCnt = Grd.Items.Count - 1 Then Exit For
                        rowMove = Grd.Items.Item(intCnt)
                        Grd.Items.RemoveAt(intCnt)
                        Grd.Items.Insert(intCnt + intMove, rowMove)
                        blnMoved = True
                    End If
                Next intCnt
            End If

            ' Reselects every original index shifted by intMove, so the moved rows stay
            ' highlighted.
            If blnMoved = True Then
                Grd.SelectedIndices.Clear()
                For Each intIndex As Integer In intSelectIndex
                    Grd.SelectedIndices.Add(intIndex + intMove)
                Next intIndex
            End If

            '----- Renumbering -----
            Call GrdRenumber(0)
            Grd.EndUpdate()
            ' Returns focus to the list so the new selection is visible.
            Grd.Select()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Restores the guard even if the move failed.
            Me.m_blnEventEnabled = True
        End Try

    End Sub
#End Region

End Class
