Partial Class FrmCrResizer
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCrResizer))
        Me.chkOverWrite = New System.Windows.Forms.CheckBox
        Me.rdoOutManual = New System.Windows.Forms.RadioButton
        Me.grpCtl = New System.Windows.Forms.GroupBox
        Me.cmbPaperOrient = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.rdoDirectSet = New System.Windows.Forms.RadioButton
        Me.cmbPaperSize = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.numVertical = New System.Windows.Forms.NumericUpDown
        Me.NumHorizontal = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.rdoSmall3 = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.rdoBig1 = New System.Windows.Forms.RadioButton
        Me.rdoBig2 = New System.Windows.Forms.RadioButton
        Me.rdoSmall2 = New System.Windows.Forms.RadioButton
        Me.rdoBig3 = New System.Windows.Forms.RadioButton
        Me.rdoSmall1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtPrefixRight = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPrefixLeft = New System.Windows.Forms.TextBox
        Me.btnOutChange = New System.Windows.Forms.Button
        Me.grpSec = New System.Windows.Forms.GroupBox
        Me.chkSection = New System.Windows.Forms.CheckBox
        Me.lstSection = New System.Windows.Forms.CheckedListBox
        Me.grpFnt = New System.Windows.Forms.GroupBox
        Me.btnFont = New System.Windows.Forms.Button
        Me.chkFont = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TxtPoint = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.rdoFontSize = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.numFontZoom = New System.Windows.Forms.NumericUpDown
        Me.rdoFontDirect = New System.Windows.Forms.RadioButton
        Me.rdoFontZoom = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtOutPath = New System.Windows.Forms.TextBox
        Me.tss1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Nm = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label
        Me.St = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Cmt = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Ed = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.grpOut = New System.Windows.Forms.GroupBox
        Me.rdoOutAuto = New System.Windows.Forms.RadioButton
        Me.btnOutOpen = New System.Windows.Forms.Button
        Me.Sts = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnCredit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnFileDown = New System.Windows.Forms.Button
        Me.btnVersion = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnFileAdd = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnFileUp = New System.Windows.Forms.Button
        Me.btnFileDel = New System.Windows.Forms.Button
        Me.Grd = New System.Windows.Forms.ListView
        Me.Row = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Ppi = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.SRpt = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsBtn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmFileAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFileDel = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFileUp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFileDown = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResize = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCredit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCopySelection = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.btnReSize = New System.Windows.Forms.Button
        Me.SS = New System.Windows.Forms.StatusStrip
        Me.pnlBtn = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlWait = New System.Windows.Forms.Panel
        Me.lblWait4 = New System.Windows.Forms.Label
        Me.lblWait5 = New System.Windows.Forms.Label
        Me.lblWait6 = New System.Windows.Forms.Label
        Me.lblWait3 = New System.Windows.Forms.Label
        Me.lblWait7 = New System.Windows.Forms.Label
        Me.lblWait2 = New System.Windows.Forms.Label
        Me.lblWait1 = New System.Windows.Forms.Label
        Me.lblWait0 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.grpCtl.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSec.SuspendLayout()
        Me.grpFnt.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.numFontZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOut.SuspendLayout()
        Me.cmsBtn.SuspendLayout()
        Me.SS.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlWait.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkOverWrite
        '
        Me.chkOverWrite.AutoSize = True
        Me.chkOverWrite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOverWrite.Location = New System.Drawing.Point(8, 47)
        Me.chkOverWrite.Name = "chkOverWrite"
        Me.chkOverWrite.Size = New System.Drawing.Size(142, 16)
        Me.chkOverWrite.TabIndex = 5
        Me.chkOverWrite.Text = "Overwrite Confirmation"
        Me.chkOverWrite.UseVisualStyleBackColor = True
        '
        'rdoOutManual
        '
        Me.rdoOutManual.AutoSize = True
        Me.rdoOutManual.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoOutManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoOutManual.Location = New System.Drawing.Point(179, 18)
        Me.rdoOutManual.Name = "rdoOutManual"
        Me.rdoOutManual.Size = New System.Drawing.Size(106, 16)
        Me.rdoOutManual.TabIndex = 1
        Me.rdoOutManual.Tag = "122"
        Me.rdoOutManual.Text = "Specified Folder"
        Me.rdoOutManual.UseVisualStyleBackColor = True
        '
        'grpCtl
        '
        Me.grpCtl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCtl.BackColor = System.Drawing.Color.Transparent
        Me.grpCtl.Controls.Add(Me.cmbPaperOrient)
        Me.grpCtl.Controls.Add(Me.Label4)
        Me.grpCtl.Controls.Add(Me.rdoDirectSet)
        Me.grpCtl.Controls.Add(Me.cmbPaperSize)
        Me.grpCtl.Controls.Add(Me.GroupBox3)
        Me.grpCtl.Controls.Add(Me.rdoSmall3)
        Me.grpCtl.Controls.Add(Me.Label13)
        Me.grpCtl.Controls.Add(Me.rdoBig1)
        Me.grpCtl.Controls.Add(Me.rdoBig2)
        Me.grpCtl.Controls.Add(Me.rdoSmall2)
        Me.grpCtl.Controls.Add(Me.rdoBig3)
        Me.grpCtl.Controls.Add(Me.rdoSmall1)
        Me.grpCtl.Controls.Add(Me.GroupBox1)
        Me.grpCtl.Controls.Add(Me.GroupBox2)
        Me.grpCtl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.grpCtl.Location = New System.Drawing.Point(655, 68)
        Me.grpCtl.Name = "grpCtl"
        Me.grpCtl.Size = New System.Drawing.Size(241, 269)
        Me.grpCtl.TabIndex = 2
        Me.grpCtl.TabStop = False
        Me.grpCtl.Text = "Scaling of Objects"
        '
        'cmbPaperOrient
        '
        Me.cmbPaperOrient.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbPaperOrient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperOrient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.cmbPaperOrient.Items.AddRange(New Object() {"No Change", "Vartical", "Horizontal"})
        Me.cmbPaperOrient.Location = New System.Drawing.Point(71, 242)
        Me.cmbPaperOrient.Name = "cmbPaperOrient"
        Me.cmbPaperOrient.Size = New System.Drawing.Size(84, 20)
        Me.cmbPaperOrient.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(25, 242)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 19)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Oriental"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoDirectSet
        '
        Me.rdoDirectSet.AutoSize = True
        Me.rdoDirectSet.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoDirectSet.Checked = True
        Me.rdoDirectSet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoDirectSet.Location = New System.Drawing.Point(14, 144)
        Me.rdoDirectSet.Name = "rdoDirectSet"
        Me.rdoDirectSet.Size = New System.Drawing.Size(184, 16)
        Me.rdoDirectSet.TabIndex = 6
        Me.rdoDirectSet.TabStop = True
        Me.rdoDirectSet.Text = "Specified magnification directly"
        Me.rdoDirectSet.UseVisualStyleBackColor = True
        '
        'cmbPaperSize
        '
        Me.cmbPaperSize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.cmbPaperSize.Location = New System.Drawing.Point(71, 217)
        Me.cmbPaperSize.Name = "cmbPaperSize"
        Me.cmbPaperSize.Size = New System.Drawing.Size(149, 20)
        Me.cmbPaperSize.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.numVertical)
        Me.GroupBox3.Controls.Add(Me.NumHorizontal)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 145)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(229, 66)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(144, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 19)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "%"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numVertical
        '
        Me.numVertical.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.numVertical.Location = New System.Drawing.Point(80, 39)
        Me.numVertical.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numVertical.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numVertical.Name = "numVertical"
        Me.numVertical.Size = New System.Drawing.Size(58, 22)
        Me.numVertical.TabIndex = 8
        Me.numVertical.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numVertical.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumHorizontal
        '
        Me.NumHorizontal.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.NumHorizontal.Location = New System.Drawing.Point(80, 16)
        Me.NumHorizontal.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumHorizontal.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumHorizontal.Name = "NumHorizontal"
        Me.NumHorizontal.Size = New System.Drawing.Size(58, 22)
        Me.NumHorizontal.TabIndex = 7
        Me.NumHorizontal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumHorizontal.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(23, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 19)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Horizontal"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(34, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 19)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Vartical"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(143, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 19)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "%"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoSmall3
        '
        Me.rdoSmall3.AutoSize = True
        Me.rdoSmall3.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoSmall3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSmall3.Location = New System.Drawing.Point(165, 99)
        Me.rdoSmall3.Name = "rdoSmall3"
        Me.rdoSmall3.Size = New System.Drawing.Size(57, 40)
        Me.rdoSmall3.TabIndex = 5
        Me.rdoSmall3.TabStop = True
        Me.rdoSmall3.Tag = "70"
        Me.rdoSmall3.Text = "A4>A5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B4>B5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A3>A4"
        Me.rdoSmall3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 217)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 21)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Paper Size"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoBig1
        '
        Me.rdoBig1.AutoSize = True
        Me.rdoBig1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoBig1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBig1.Location = New System.Drawing.Point(16, 34)
        Me.rdoBig1.Name = "rdoBig1"
        Me.rdoBig1.Size = New System.Drawing.Size(57, 40)
        Me.rdoBig1.TabIndex = 0
        Me.rdoBig1.TabStop = True
        Me.rdoBig1.Tag = "140"
        Me.rdoBig1.Text = "A4>A3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B5>B4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A5>A4"
        Me.rdoBig1.UseVisualStyleBackColor = True
        '
        'rdoBig2
        '
        Me.rdoBig2.AutoSize = True
        Me.rdoBig2.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoBig2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBig2.Location = New System.Drawing.Point(91, 34)
        Me.rdoBig2.Name = "rdoBig2"
        Me.rdoBig2.Size = New System.Drawing.Size(57, 28)
        Me.rdoBig2.TabIndex = 1
        Me.rdoBig2.TabStop = True
        Me.rdoBig2.Tag = "122"
        Me.rdoBig2.Text = "A4>B4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A5>B5"
        Me.rdoBig2.UseVisualStyleBackColor = True
        '
        'rdoSmall2
        '
        Me.rdoSmall2.AutoSize = True
        Me.rdoSmall2.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoSmall2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSmall2.Location = New System.Drawing.Point(91, 99)
        Me.rdoSmall2.Name = "rdoSmall2"
        Me.rdoSmall2.Size = New System.Drawing.Size(57, 28)
        Me.rdoSmall2.TabIndex = 4
        Me.rdoSmall2.TabStop = True
        Me.rdoSmall2.Tag = "81"
        Me.rdoSmall2.Text = "B5>A5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B4>A4"
        Me.rdoSmall2.UseVisualStyleBackColor = True
        '
        'rdoBig3
        '
        Me.rdoBig3.AutoSize = True
        Me.rdoBig3.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoBig3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBig3.Location = New System.Drawing.Point(165, 34)
        Me.rdoBig3.Name = "rdoBig3"
        Me.rdoBig3.Size = New System.Drawing.Size(57, 28)
        Me.rdoBig3.TabIndex = 2
        Me.rdoBig3.TabStop = True
        Me.rdoBig3.Tag = "114"
        Me.rdoBig3.Text = "B4>A3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B5>A4"
        Me.rdoBig3.UseVisualStyleBackColor = True
        '
        'rdoSmall1
        '
        Me.rdoSmall1.AutoSize = True
        Me.rdoSmall1.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoSmall1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoSmall1.Location = New System.Drawing.Point(15, 99)
        Me.rdoSmall1.Name = "rdoSmall1"
        Me.rdoSmall1.Size = New System.Drawing.Size(57, 28)
        Me.rdoSmall1.TabIndex = 3
        Me.rdoSmall1.TabStop = True
        Me.rdoSmall1.Tag = "84"
        Me.rdoSmall1.Text = "A4>B5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A3>B4"
        Me.rdoSmall1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 59)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Expansion preset"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(6, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(229, 59)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Reduction preset"
        '
        'txtPrefixRight
        '
        Me.txtPrefixRight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrefixRight.Location = New System.Drawing.Point(512, 48)
        Me.txtPrefixRight.Name = "txtPrefixRight"
        Me.txtPrefixRight.Size = New System.Drawing.Size(90, 12)
        Me.txtPrefixRight.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Enabled = False
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(605, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 12)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = ". rpt"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrefixLeft
        '
        Me.txtPrefixLeft.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrefixLeft.Location = New System.Drawing.Point(304, 48)
        Me.txtPrefixLeft.Name = "txtPrefixLeft"
        Me.txtPrefixLeft.Size = New System.Drawing.Size(117, 12)
        Me.txtPrefixLeft.TabIndex = 7
        Me.txtPrefixLeft.Text = "New_"
        Me.txtPrefixLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOutChange
        '
        Me.btnOutChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOutChange.Enabled = False
        Me.btnOutChange.Location = New System.Drawing.Point(496, 14)
        Me.btnOutChange.Name = "btnOutChange"
        Me.btnOutChange.Size = New System.Drawing.Size(68, 24)
        Me.btnOutChange.TabIndex = 3
        Me.btnOutChange.Text = "Change..."
        Me.btnOutChange.UseVisualStyleBackColor = True
        '
        'grpSec
        '
        Me.grpSec.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSec.BackColor = System.Drawing.Color.Transparent
        Me.grpSec.Controls.Add(Me.chkSection)
        Me.grpSec.Controls.Add(Me.lstSection)
        Me.grpSec.Font = New System.Drawing.Font("MS UI Gothic", 24.0!)
        Me.grpSec.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.grpSec.Location = New System.Drawing.Point(655, 520)
        Me.grpSec.Name = "grpSec"
        Me.grpSec.Size = New System.Drawing.Size(241, 184)
        Me.grpSec.TabIndex = 5
        Me.grpSec.TabStop = False
        '
        'chkSection
        '
        Me.chkSection.BackColor = System.Drawing.SystemColors.Control
        Me.chkSection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSection.Enabled = False
        Me.chkSection.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.chkSection.Location = New System.Drawing.Point(15, 1)
        Me.chkSection.Name = "chkSection"
        Me.chkSection.Size = New System.Drawing.Size(179, 32)
        Me.chkSection.TabIndex = 4
        Me.chkSection.Text = "It will specify the section" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "#1 file and the main report only"
        Me.chkSection.UseVisualStyleBackColor = False
        '
        'lstSection
        '
        Me.lstSection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSection.CheckOnClick = True
        Me.lstSection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstSection.Enabled = False
        Me.lstSection.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.lstSection.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.lstSection.FormattingEnabled = True
        Me.lstSection.Location = New System.Drawing.Point(12, 33)
        Me.lstSection.Name = "lstSection"
        Me.lstSection.Size = New System.Drawing.Size(221, 144)
        Me.lstSection.TabIndex = 3
        '
        'grpFnt
        '
        Me.grpFnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFnt.BackColor = System.Drawing.Color.Transparent
        Me.grpFnt.Controls.Add(Me.btnFont)
        Me.grpFnt.Controls.Add(Me.chkFont)
        Me.grpFnt.Controls.Add(Me.GroupBox4)
        Me.grpFnt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.grpFnt.Location = New System.Drawing.Point(655, 343)
        Me.grpFnt.Name = "grpFnt"
        Me.grpFnt.Size = New System.Drawing.Size(241, 172)
        Me.grpFnt.TabIndex = 3
        Me.grpFnt.TabStop = False
        Me.grpFnt.Text = "Font"
        '
        'btnFont
        '
        Me.btnFont.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFont.Enabled = False
        Me.btnFont.Location = New System.Drawing.Point(13, 140)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(221, 24)
        Me.btnFont.TabIndex = 2
        Me.btnFont.Text = "No Change"
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'chkFont
        '
        Me.chkFont.AutoSize = True
        Me.chkFont.BackColor = System.Drawing.SystemColors.Control
        Me.chkFont.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFont.Location = New System.Drawing.Point(14, 120)
        Me.chkFont.Name = "chkFont"
        Me.chkFont.Size = New System.Drawing.Size(168, 16)
        Me.chkFont.TabIndex = 1
        Me.chkFont.Text = "Collectively change the font"
        Me.chkFont.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TxtPoint)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.rdoFontSize)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.numFontZoom)
        Me.GroupBox4.Controls.Add(Me.rdoFontDirect)
        Me.GroupBox4.Controls.Add(Me.rdoFontZoom)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(228, 96)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Enlargement / reduction"
        '
        'TxtPoint
        '
        Me.TxtPoint.Enabled = False
        Me.TxtPoint.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.TxtPoint.Location = New System.Drawing.Point(146, 64)
        Me.TxtPoint.Name = "TxtPoint"
        Me.TxtPoint.Size = New System.Drawing.Size(64, 22)
        Me.TxtPoint.TabIndex = 5
        Me.TxtPoint.Text = "10.5"
        Me.TxtPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(212, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 19)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Pt"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoFontSize
        '
        Me.rdoFontSize.AutoSize = True
        Me.rdoFontSize.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoFontSize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoFontSize.Location = New System.Drawing.Point(8, 67)
        Me.rdoFontSize.Name = "rdoFontSize"
        Me.rdoFontSize.Size = New System.Drawing.Size(105, 16)
        Me.rdoFontSize.TabIndex = 4
        Me.rdoFontSize.Text = "Specify the size"
        Me.rdoFontSize.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(214, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 19)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "%"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numFontZoom
        '
        Me.numFontZoom.Enabled = False
        Me.numFontZoom.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.numFontZoom.Location = New System.Drawing.Point(159, 38)
        Me.numFontZoom.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numFontZoom.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numFontZoom.Name = "numFontZoom"
        Me.numFontZoom.Size = New System.Drawing.Size(51, 22)
        Me.numFontZoom.TabIndex = 3
        Me.numFontZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numFontZoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'rdoFontDirect
        '
        Me.rdoFontDirect.AutoSize = True
        Me.rdoFontDirect.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoFontDirect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoFontDirect.Location = New System.Drawing.Point(8, 40)
        Me.rdoFontDirect.Name = "rdoFontDirect"
        Me.rdoFontDirect.Size = New System.Drawing.Size(153, 16)
        Me.rdoFontDirect.TabIndex = 1
        Me.rdoFontDirect.Text = "Specify the magnification"
        Me.rdoFontDirect.UseVisualStyleBackColor = True
        '
        'rdoFontZoom
        '
        Me.rdoFontZoom.AutoSize = True
        Me.rdoFontZoom.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoFontZoom.Checked = True
        Me.rdoFontZoom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoFontZoom.Location = New System.Drawing.Point(8, 16)
        Me.rdoFontZoom.Name = "rdoFontZoom"
        Me.rdoFontZoom.Size = New System.Drawing.Size(221, 16)
        Me.rdoFontZoom.TabIndex = 0
        Me.rdoFontZoom.TabStop = True
        Me.rdoFontZoom.Text = "Resizing in conjunction with the object"
        Me.rdoFontZoom.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Enabled = False
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(300, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(336, 21)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "OriginalFileName"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOutPath
        '
        Me.txtOutPath.Enabled = False
        Me.txtOutPath.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.txtOutPath.Location = New System.Drawing.Point(300, 15)
        Me.txtOutPath.Name = "txtOutPath"
        Me.txtOutPath.Size = New System.Drawing.Size(193, 22)
        Me.txtOutPath.TabIndex = 2
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(0, 17)
        '
        'Nm
        '
        Me.Nm.Text = "File Name"
        Me.Nm.Width = 236
        '
        'Label1
        '
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(167, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 21)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Prefix to the File Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'St
        '
        Me.St.Text = "Resize Start Time"
        Me.St.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.St.Width = 62
        '
        'Cmt
        '
        Me.Cmt.Text = "System Comments"
        Me.Cmt.Width = 300
        '
        'Ed
        '
        Me.Ed.Text = "Resize End Time"
        Me.Ed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ed.Width = 61
        '
        'grpOut
        '
        Me.grpOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOut.BackColor = System.Drawing.Color.Transparent
        Me.grpOut.Controls.Add(Me.chkOverWrite)
        Me.grpOut.Controls.Add(Me.txtPrefixRight)
        Me.grpOut.Controls.Add(Me.rdoOutManual)
        Me.grpOut.Controls.Add(Me.Label8)
        Me.grpOut.Controls.Add(Me.txtPrefixLeft)
        Me.grpOut.Controls.Add(Me.btnOutChange)
        Me.grpOut.Controls.Add(Me.Label7)
        Me.grpOut.Controls.Add(Me.txtOutPath)
        Me.grpOut.Controls.Add(Me.Label1)
        Me.grpOut.Controls.Add(Me.rdoOutAuto)
        Me.grpOut.Controls.Add(Me.btnOutOpen)
        Me.grpOut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.grpOut.Location = New System.Drawing.Point(2, 631)
        Me.grpOut.Name = "grpOut"
        Me.grpOut.Size = New System.Drawing.Size(642, 73)
        Me.grpOut.TabIndex = 6
        Me.grpOut.TabStop = False
        Me.grpOut.Text = "Conversion output destination setting"
        '
        'rdoOutAuto
        '
        Me.rdoOutAuto.AutoSize = True
        Me.rdoOutAuto.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rdoOutAuto.Checked = True
        Me.rdoOutAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoOutAuto.Location = New System.Drawing.Point(8, 18)
        Me.rdoOutAuto.Name = "rdoOutAuto"
        Me.rdoOutAuto.Size = New System.Drawing.Size(81, 16)
        Me.rdoOutAuto.TabIndex = 0
        Me.rdoOutAuto.TabStop = True
        Me.rdoOutAuto.Tag = "140"
        Me.rdoOutAuto.Text = "Input folder"
        Me.rdoOutAuto.UseVisualStyleBackColor = True
        '
        'btnOutOpen
        '
        Me.btnOutOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOutOpen.Location = New System.Drawing.Point(569, 14)
        Me.btnOutOpen.Name = "btnOutOpen"
        Me.btnOutOpen.Size = New System.Drawing.Size(68, 24)
        Me.btnOutOpen.TabIndex = 4
        Me.btnOutOpen.Text = "Open Dir..."
        Me.btnOutOpen.UseVisualStyleBackColor = True
        '
        'Sts
        '
        Me.Sts.Text = "Status"
        Me.Sts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCredit
        '
        Me.btnCredit.BackColor = System.Drawing.Color.Transparent
        Me.btnCredit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCredit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCredit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCredit.FlatAppearance.BorderSize = 0
        Me.btnCredit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnCredit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCredit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCredit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnCredit.Image = CType(resources.GetObject("btnCredit.Image"), System.Drawing.Image)
        Me.btnCredit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCredit.Location = New System.Drawing.Point(583, 2)
        Me.btnCredit.Name = "btnCredit"
        Me.btnCredit.Size = New System.Drawing.Size(92, 57)
        Me.btnCredit.TabIndex = 6
        Me.btnCredit.Text = "Register(&R)"
        Me.btnCredit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCredit.UseVisualStyleBackColor = False
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreview.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPreview.FlatAppearance.BorderSize = 0
        Me.btnPreview.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPreview.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(345, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(74, 57)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Preview(&P)"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnFileDown
        '
        Me.btnFileDown.BackColor = System.Drawing.Color.Transparent
        Me.btnFileDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileDown.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFileDown.FlatAppearance.BorderSize = 0
        Me.btnFileDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnFileDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFileDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnFileDown.Image = CType(resources.GetObject("btnFileDown.Image"), System.Drawing.Image)
        Me.btnFileDown.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileDown.Location = New System.Drawing.Point(256, 2)
        Me.btnFileDown.Name = "btnFileDown"
        Me.btnFileDown.Size = New System.Drawing.Size(89, 57)
        Me.btnFileDown.TabIndex = 3
        Me.btnFileDown.Text = "Move Down(&D)"
        Me.btnFileDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileDown.UseVisualStyleBackColor = False
        '
        'btnVersion
        '
        Me.btnVersion.BackColor = System.Drawing.Color.Transparent
        Me.btnVersion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVersion.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnVersion.FlatAppearance.BorderSize = 0
        Me.btnVersion.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnVersion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVersion.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnVersion.Image = CType(resources.GetObject("btnVersion.Image"), System.Drawing.Image)
        Me.btnVersion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnVersion.Location = New System.Drawing.Point(675, 2)
        Me.btnVersion.Name = "btnVersion"
        Me.btnVersion.Size = New System.Drawing.Size(101, 57)
        Me.btnVersion.TabIndex = 7
        Me.btnVersion.Text = "About(&V)"
        Me.btnVersion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVersion.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(838, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 57)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Exit(&X)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnFileAdd
        '
        Me.btnFileAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnFileAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFileAdd.FlatAppearance.BorderSize = 0
        Me.btnFileAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnFileAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFileAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnFileAdd.Image = CType(resources.GetObject("btnFileAdd.Image"), System.Drawing.Image)
        Me.btnFileAdd.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileAdd.Location = New System.Drawing.Point(1, 2)
        Me.btnFileAdd.Name = "btnFileAdd"
        Me.btnFileAdd.Size = New System.Drawing.Size(78, 57)
        Me.btnFileAdd.TabIndex = 0
        Me.btnFileAdd.Text = "Add Files(&A)"
        Me.btnFileAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileAdd.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHelp.Location = New System.Drawing.Point(776, 2)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(62, 57)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help(&H)"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'btnFileUp
        '
        Me.btnFileUp.BackColor = System.Drawing.Color.Transparent
        Me.btnFileUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileUp.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFileUp.FlatAppearance.BorderSize = 0
        Me.btnFileUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnFileUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFileUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnFileUp.Image = CType(resources.GetObject("btnFileUp.Image"), System.Drawing.Image)
        Me.btnFileUp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileUp.Location = New System.Drawing.Point(179, 2)
        Me.btnFileUp.Name = "btnFileUp"
        Me.btnFileUp.Size = New System.Drawing.Size(77, 57)
        Me.btnFileUp.TabIndex = 2
        Me.btnFileUp.Text = "Move Up(&U)"
        Me.btnFileUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileUp.UseVisualStyleBackColor = False
        '
        'btnFileDel
        '
        Me.btnFileDel.BackColor = System.Drawing.Color.Transparent
        Me.btnFileDel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileDel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFileDel.FlatAppearance.BorderSize = 0
        Me.btnFileDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnFileDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFileDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFileDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnFileDel.Image = CType(resources.GetObject("btnFileDel.Image"), System.Drawing.Image)
        Me.btnFileDel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileDel.Location = New System.Drawing.Point(79, 2)
        Me.btnFileDel.Name = "btnFileDel"
        Me.btnFileDel.Size = New System.Drawing.Size(100, 57)
        Me.btnFileDel.TabIndex = 1
        Me.btnFileDel.Text = "Remove Files(&E)"
        Me.btnFileDel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileDel.UseVisualStyleBackColor = False
        '
        'Grd
        '
        Me.Grd.AllowDrop = True
        Me.Grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd.BackColor = System.Drawing.Color.White
        Me.Grd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Row, Me.Nm, Me.Ppi, Me.SRpt, Me.St, Me.Ed, Me.Sts, Me.Cmt})
        Me.Grd.ContextMenuStrip = Me.cmsBtn
        Me.Grd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Grd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Grd.FullRowSelect = True
        Me.Grd.GridLines = True
        Me.Grd.HideSelection = False
        Me.Grd.Location = New System.Drawing.Point(0, 61)
        Me.Grd.Name = "Grd"
        Me.Grd.Size = New System.Drawing.Size(650, 564)
        Me.Grd.TabIndex = 1
        Me.Grd.UseCompatibleStateImageBehavior = False
        Me.Grd.View = System.Windows.Forms.View.Details
        '
        'Row
        '
        Me.Row.Text = "Row"
        Me.Row.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Row.Width = 30
        '
        'Ppi
        '
        Me.Ppi.Text = "Paper"
        Me.Ppi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ppi.Width = 67
        '
        'SRpt
        '
        Me.SRpt.Text = "SubReports"
        Me.SRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SRpt.Width = 80
        '
        'cmsBtn
        '
        Me.cmsBtn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFileAdd, Me.tsmFileDel, Me.tsmFileUp, Me.tsmFileDown, Me.ToolStripSeparator2, Me.tsmPreview, Me.tsmResize, Me.ToolStripSeparator1, Me.tsmCredit, Me.tsmVersion, Me.tsmHelp, Me.ToolStripSeparator4, Me.tsmCopySelection, Me.tsmCopyAll, Me.ToolStripSeparator3, Me.tsmClose})
        Me.cmsBtn.Name = "cms"
        Me.cmsBtn.Size = New System.Drawing.Size(184, 314)
        '
        'tsmFileAdd
        '
        Me.tsmFileAdd.Name = "tsmFileAdd"
        Me.tsmFileAdd.Size = New System.Drawing.Size(183, 22)
        Me.tsmFileAdd.Text = "Add Files(&A)..."
        '
        'tsmFileDel
        '
        Me.tsmFileDel.Name = "tsmFileDel"
        Me.tsmFileDel.Size = New System.Drawing.Size(183, 22)
        Me.tsmFileDel.Text = "Remove Files(&E)..."
        '
        'tsmFileUp
        '
        Me.tsmFileUp.Name = "tsmFileUp"
        Me.tsmFileUp.Size = New System.Drawing.Size(183, 22)
        Me.tsmFileUp.Text = "Move Up(&U)"
        '
        'tsmFileDown
        '
        Me.tsmFileDown.Name = "tsmFileDown"
        Me.tsmFileDown.Size = New System.Drawing.Size(183, 22)
        Me.tsmFileDown.Text = "Move Down(&D)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(180, 6)
        '
        'tsmPreview
        '
        Me.tsmPreview.Name = "tsmPreview"
        Me.tsmPreview.Size = New System.Drawing.Size(183, 22)
        Me.tsmPreview.Text = "Preview(&P)..."
        '
        'tsmResize
        '
        Me.tsmResize.Name = "tsmResize"
        Me.tsmResize.Size = New System.Drawing.Size(183, 22)
        Me.tsmResize.Text = "Resize(&C)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'tsmCredit
        '
        Me.tsmCredit.Name = "tsmCredit"
        Me.tsmCredit.Size = New System.Drawing.Size(183, 22)
        Me.tsmCredit.Text = "Register(&R)..."
        '
        'tsmVersion
        '
        Me.tsmVersion.Name = "tsmVersion"
        Me.tsmVersion.Size = New System.Drawing.Size(183, 22)
        Me.tsmVersion.Text = "About(&V)..."
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Size = New System.Drawing.Size(183, 22)
        Me.tsmHelp.Text = "Help(&H)..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        '
        'tsmCopySelection
        '
        Me.tsmCopySelection.Name = "tsmCopySelection"
        Me.tsmCopySelection.Size = New System.Drawing.Size(183, 22)
        Me.tsmCopySelection.Text = "Copy Selected"
        '
        'tsmCopyAll
        '
        Me.tsmCopyAll.Name = "tsmCopyAll"
        Me.tsmCopyAll.Size = New System.Drawing.Size(183, 22)
        Me.tsmCopyAll.Text = "Copy All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(180, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(183, 22)
        Me.tsmClose.Text = "Exit(&X)"
        '
        'btnReSize
        '
        Me.btnReSize.BackColor = System.Drawing.Color.Transparent
        Me.btnReSize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnReSize.FlatAppearance.BorderSize = 0
        Me.btnReSize.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnReSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReSize.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnReSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnReSize.Image = CType(resources.GetObject("btnReSize.Image"), System.Drawing.Image)
        Me.btnReSize.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnReSize.Location = New System.Drawing.Point(419, 2)
        Me.btnReSize.Name = "btnReSize"
        Me.btnReSize.Size = New System.Drawing.Size(91, 57)
        Me.btnReSize.TabIndex = 5
        Me.btnReSize.Text = "Resize(&C)"
        Me.btnReSize.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnReSize.UseVisualStyleBackColor = False
        '
        'SS
        '
        Me.SS.BackColor = System.Drawing.SystemColors.Control
        Me.SS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tss1})
        Me.SS.Location = New System.Drawing.Point(0, 708)
        Me.SS.Name = "SS"
        Me.SS.Size = New System.Drawing.Size(901, 22)
        Me.SS.TabIndex = 80
        '
        'pnlBtn
        '
        Me.pnlBtn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBtn.BackgroundImage = CType(resources.GetObject("pnlBtn.BackgroundImage"), System.Drawing.Image)
        Me.pnlBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBtn.Controls.Add(Me.btnCredit)
        Me.pnlBtn.Controls.Add(Me.btnReSize)
        Me.pnlBtn.Controls.Add(Me.btnPreview)
        Me.pnlBtn.Controls.Add(Me.btnFileDown)
        Me.pnlBtn.Controls.Add(Me.btnVersion)
        Me.pnlBtn.Controls.Add(Me.btnFileUp)
        Me.pnlBtn.Controls.Add(Me.btnHelp)
        Me.pnlBtn.Controls.Add(Me.btnClose)
        Me.pnlBtn.Controls.Add(Me.btnFileDel)
        Me.pnlBtn.Controls.Add(Me.btnFileAdd)
        Me.pnlBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Padding = New System.Windows.Forms.Padding(1, 2, 1, 2)
        Me.pnlBtn.Size = New System.Drawing.Size(901, 61)
        Me.pnlBtn.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(650, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 800)
        Me.Label2.TabIndex = 85
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(0, 625)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(650, 1)
        Me.Label3.TabIndex = 86
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(0, 708)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(917, 1)
        Me.Label14.TabIndex = 87
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlWait
        '
        Me.pnlWait.BackColor = System.Drawing.Color.Transparent
        Me.pnlWait.BackgroundImage = CType(resources.GetObject("pnlWait.BackgroundImage"), System.Drawing.Image)
        Me.pnlWait.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlWait.Controls.Add(Me.lblWait4)
        Me.pnlWait.Controls.Add(Me.lblWait5)
        Me.pnlWait.Controls.Add(Me.lblWait6)
        Me.pnlWait.Controls.Add(Me.lblWait3)
        Me.pnlWait.Controls.Add(Me.lblWait7)
        Me.pnlWait.Controls.Add(Me.lblWait2)
        Me.pnlWait.Controls.Add(Me.lblWait1)
        Me.pnlWait.Controls.Add(Me.lblWait0)
        Me.pnlWait.Controls.Add(Me.Label15)
        Me.pnlWait.Location = New System.Drawing.Point(523, 0)
        Me.pnlWait.Name = "pnlWait"
        Me.pnlWait.Size = New System.Drawing.Size(55, 61)
        Me.pnlWait.TabIndex = 90
        Me.pnlWait.Visible = False
        '
        'lblWait4
        '
        Me.lblWait4.BackColor = System.Drawing.Color.Gray
        Me.lblWait4.Location = New System.Drawing.Point(35, 30)
        Me.lblWait4.Name = "lblWait4"
        Me.lblWait4.Size = New System.Drawing.Size(10, 10)
        Me.lblWait4.TabIndex = 17
        '
        'lblWait5
        '
        Me.lblWait5.BackColor = System.Drawing.Color.Gray
        Me.lblWait5.Location = New System.Drawing.Point(23, 30)
        Me.lblWait5.Name = "lblWait5"
        Me.lblWait5.Size = New System.Drawing.Size(10, 10)
        Me.lblWait5.TabIndex = 16
        '
        'lblWait6
        '
        Me.lblWait6.BackColor = System.Drawing.Color.Gray
        Me.lblWait6.Location = New System.Drawing.Point(11, 30)
        Me.lblWait6.Name = "lblWait6"
        Me.lblWait6.Size = New System.Drawing.Size(10, 10)
        Me.lblWait6.TabIndex = 15
        '
        'lblWait3
        '
        Me.lblWait3.BackColor = System.Drawing.Color.Gray
        Me.lblWait3.Location = New System.Drawing.Point(35, 18)
        Me.lblWait3.Name = "lblWait3"
        Me.lblWait3.Size = New System.Drawing.Size(10, 10)
        Me.lblWait3.TabIndex = 14
        '
        'lblWait7
        '
        Me.lblWait7.BackColor = System.Drawing.Color.Gray
        Me.lblWait7.Location = New System.Drawing.Point(11, 18)
        Me.lblWait7.Name = "lblWait7"
        Me.lblWait7.Size = New System.Drawing.Size(10, 10)
        Me.lblWait7.TabIndex = 13
        '
        'lblWait2
        '
        Me.lblWait2.BackColor = System.Drawing.Color.Gray
        Me.lblWait2.Location = New System.Drawing.Point(35, 6)
        Me.lblWait2.Name = "lblWait2"
        Me.lblWait2.Size = New System.Drawing.Size(10, 10)
        Me.lblWait2.TabIndex = 12
        '
        'lblWait1
        '
        Me.lblWait1.BackColor = System.Drawing.Color.Gray
        Me.lblWait1.Location = New System.Drawing.Point(23, 6)
        Me.lblWait1.Name = "lblWait1"
        Me.lblWait1.Size = New System.Drawing.Size(10, 10)
        Me.lblWait1.TabIndex = 11
        '
        'lblWait0
        '
        Me.lblWait0.BackColor = System.Drawing.Color.Gray
        Me.lblWait0.Location = New System.Drawing.Point(11, 6)
        Me.lblWait0.Name = "lblWait0"
        Me.lblWait0.Size = New System.Drawing.Size(10, 10)
        Me.lblWait0.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(0, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 12)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Resizing..."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmCrResizer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(901, 730)
        Me.Controls.Add(Me.pnlWait)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.grpCtl)
        Me.Controls.Add(Me.grpFnt)
        Me.Controls.Add(Me.grpOut)
        Me.Controls.Add(Me.SS)
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpSec)
        Me.Controls.Add(Me.Grd)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmCrResizer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crystal Report Resizer"
        Me.grpCtl.ResumeLayout(False)
        Me.grpCtl.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.numVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSec.ResumeLayout(False)
        Me.grpFnt.ResumeLayout(False)
        Me.grpFnt.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.numFontZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOut.ResumeLayout(False)
        Me.grpOut.PerformLayout()
        Me.cmsBtn.ResumeLayout(False)
        Me.SS.ResumeLayout(False)
        Me.SS.PerformLayout()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlWait.ResumeLayout(False)
        Me.pnlWait.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
