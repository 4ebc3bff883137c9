Partial Class FrmCrAnalyzer
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCrAnalyzer))
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.btnCredit = New System.Windows.Forms.Button()
        Me.btnAnalyze = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnFileDown = New System.Windows.Forms.Button()
        Me.btnVersion = New System.Windows.Forms.Button()
        Me.btnFileUp = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnFileDel = New System.Windows.Forms.Button()
        Me.btnFileAdd = New System.Windows.Forms.Button()
        Me.Grd = New System.Windows.Forms.ListView()
        Me.Row = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Nm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Tbl = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TblMem = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Sec = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Grp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Sort = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FilFmr = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FilPrm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FilSum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FilSql = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.All = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Line = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LineS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LineV = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LineH = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Box = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Txt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Fix = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Fil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SRpt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BFil = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Chart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Cros = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Map = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Olap = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Pic = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.EdtCnt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TtlTm = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DtCre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DtUpd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ppi = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PmUp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PmDw = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PmLt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PmRt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Formula = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CrCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VbCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FmrFct = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmIf = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmRows = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmChrs = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmCmt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FrmRto = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.St = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Ed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Sts = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Cmt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsBtn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmFileAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFileDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFileUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFileDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAnalyze = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCredit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCopySelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.SS = New System.Windows.Forms.StatusStrip()
        Me.tss1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlWait = New System.Windows.Forms.Panel()
        Me.lblWait4 = New System.Windows.Forms.Label()
        Me.lblWait5 = New System.Windows.Forms.Label()
        Me.lblWait6 = New System.Windows.Forms.Label()
        Me.lblWait3 = New System.Windows.Forms.Label()
        Me.lblWait7 = New System.Windows.Forms.Label()
        Me.lblWait2 = New System.Windows.Forms.Label()
        Me.lblWait1 = New System.Windows.Forms.Label()
        Me.lblWait0 = New System.Windows.Forms.Label()
        Me.lblAnalyze = New System.Windows.Forms.Label()
        Me.pnlBtn.SuspendLayout()
        Me.cmsBtn.SuspendLayout()
        Me.SS.SuspendLayout()
        Me.pnlWait.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBtn
        '
        Me.pnlBtn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBtn.BackgroundImage = CType(resources.GetObject("pnlBtn.BackgroundImage"), System.Drawing.Image)
        Me.pnlBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBtn.Controls.Add(Me.btnCredit)
        Me.pnlBtn.Controls.Add(Me.btnAnalyze)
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
        Me.btnCredit.Location = New System.Drawing.Point(616, 2)
        Me.btnCredit.Name = "btnCredit"
        Me.btnCredit.Size = New System.Drawing.Size(83, 57)
        Me.btnCredit.TabIndex = 6
        Me.btnCredit.Text = "Register(&R)"
        Me.btnCredit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCredit.UseVisualStyleBackColor = False
        '
        'btnAnalyze
        '
        Me.btnAnalyze.BackColor = System.Drawing.Color.Transparent
        Me.btnAnalyze.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnalyze.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAnalyze.FlatAppearance.BorderSize = 0
        Me.btnAnalyze.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnAnalyze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnalyze.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnAnalyze.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.btnAnalyze.Image = CType(resources.GetObject("btnAnalyze.Image"), System.Drawing.Image)
        Me.btnAnalyze.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnalyze.Location = New System.Drawing.Point(445, 2)
        Me.btnAnalyze.Name = "btnAnalyze"
        Me.btnAnalyze.Size = New System.Drawing.Size(82, 57)
        Me.btnAnalyze.TabIndex = 5
        Me.btnAnalyze.Text = "Analyze(&C)"
        Me.btnAnalyze.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnalyze.UseVisualStyleBackColor = False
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
        Me.btnPreview.Location = New System.Drawing.Point(365, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 57)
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
        Me.btnFileDown.Location = New System.Drawing.Point(275, 2)
        Me.btnFileDown.Name = "btnFileDown"
        Me.btnFileDown.Size = New System.Drawing.Size(90, 57)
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
        Me.btnVersion.Location = New System.Drawing.Point(699, 2)
        Me.btnVersion.Name = "btnVersion"
        Me.btnVersion.Size = New System.Drawing.Size(77, 57)
        Me.btnVersion.TabIndex = 7
        Me.btnVersion.Text = "About(&V)"
        Me.btnVersion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVersion.UseVisualStyleBackColor = False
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
        Me.btnFileUp.Location = New System.Drawing.Point(195, 2)
        Me.btnFileUp.Name = "btnFileUp"
        Me.btnFileUp.Size = New System.Drawing.Size(80, 57)
        Me.btnFileUp.TabIndex = 2
        Me.btnFileUp.Text = "Move Up(&U)"
        Me.btnFileUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileUp.UseVisualStyleBackColor = False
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
        Me.btnFileDel.Location = New System.Drawing.Point(92, 2)
        Me.btnFileDel.Name = "btnFileDel"
        Me.btnFileDel.Size = New System.Drawing.Size(103, 57)
        Me.btnFileDel.TabIndex = 1
        Me.btnFileDel.Text = "Remove Files(&E)"
        Me.btnFileDel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileDel.UseVisualStyleBackColor = False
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
        Me.btnFileAdd.Size = New System.Drawing.Size(91, 57)
        Me.btnFileAdd.TabIndex = 0
        Me.btnFileAdd.Text = "Add Files(&A)"
        Me.btnFileAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFileAdd.UseVisualStyleBackColor = False
        '
        'Grd
        '
        Me.Grd.AllowDrop = True
        Me.Grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grd.BackColor = System.Drawing.Color.White
        Me.Grd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Row, Me.Nm, Me.Tbl, Me.TblMem, Me.Sec, Me.Grp, Me.Sort, Me.FilFmr, Me.FilPrm, Me.FilSum, Me.FilSql, Me.All, Me.Line, Me.LineS, Me.LineV, Me.LineH, Me.Box, Me.Txt, Me.Fix, Me.Fil, Me.SRpt, Me.BFil, Me.Chart, Me.Cros, Me.Map, Me.Olap, Me.Pic, Me.EdtCnt, Me.TtlTm, Me.DtCre, Me.DtUpd, Me.Ppi, Me.PmUp, Me.PmDw, Me.PmLt, Me.PmRt, Me.Formula, Me.CrCode, Me.VbCode, Me.FmrFct, Me.FrmIf, Me.FrmRows, Me.FrmChrs, Me.FrmCode, Me.FrmCmt, Me.FrmRto, Me.St, Me.Ed, Me.Sts, Me.Cmt})
        Me.Grd.ContextMenuStrip = Me.cmsBtn
        Me.Grd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Grd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Grd.FullRowSelect = True
        Me.Grd.GridLines = True
        Me.Grd.HideSelection = False
        Me.Grd.Location = New System.Drawing.Point(0, 61)
        Me.Grd.Name = "Grd"
        Me.Grd.Size = New System.Drawing.Size(900, 644)
        Me.Grd.TabIndex = 10
        Me.Grd.UseCompatibleStateImageBehavior = False
        Me.Grd.View = System.Windows.Forms.View.Details
        '
        'Row
        '
        Me.Row.Text = "Row"
        Me.Row.Width = 30
        '
        'Nm
        '
        Me.Nm.Text = "File Name"
        Me.Nm.Width = 120
        '
        'Tbl
        '
        Me.Tbl.Text = "Tables"
        Me.Tbl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TblMem
        '
        Me.TblMem.Text = "Table Members"
        Me.TblMem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sec
        '
        Me.Sec.Text = "Sections"
        Me.Sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Grp
        '
        Me.Grp.Text = "Groups"
        Me.Grp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sort
        '
        Me.Sort.Text = "Sort Fields"
        Me.Sort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilFmr
        '
        Me.FilFmr.Text = "Formula Fields"
        Me.FilFmr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilPrm
        '
        Me.FilPrm.Text = "Parameter Fields"
        Me.FilPrm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilSum
        '
        Me.FilSum.Text = "Running Total Fields"
        Me.FilSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilSql
        '
        Me.FilSql.Text = "Sql Formulas"
        Me.FilSql.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'All
        '
        Me.All.Text = "All Report Objects"
        Me.All.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Line
        '
        Me.Line.Text = "All Lines"
        Me.Line.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LineS
        '
        Me.LineS.Text = "Lines(straddles section)"
        Me.LineS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LineV
        '
        Me.LineV.Text = "Vartical Lines"
        Me.LineV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LineH
        '
        Me.LineH.Text = "Horizontal Lines"
        Me.LineH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Box
        '
        Me.Box.Text = "Box Lines"
        Me.Box.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt
        '
        Me.Txt.Text = "TextBoxs"
        Me.Txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Fix
        '
        Me.Fix.Text = "HeaderFields"
        Me.Fix.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Fil
        '
        Me.Fil.Text = "Fields"
        Me.Fil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SRpt
        '
        Me.SRpt.Text = "SubReports"
        Me.SRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BFil
        '
        Me.BFil.Text = "Blobs"
        Me.BFil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Chart
        '
        Me.Chart.Text = "Charts"
        Me.Chart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cros
        '
        Me.Cros.Text = "CrossTabs"
        Me.Cros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Map
        '
        Me.Map.Text = "Maps"
        Me.Map.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Olap
        '
        Me.Olap.Text = "OlapQubes"
        Me.Olap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Pic
        '
        Me.Pic.Text = "Pictures"
        Me.Pic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EdtCnt
        '
        Me.EdtCnt.Text = "Revision"
        Me.EdtCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TtlTm
        '
        Me.TtlTm.Text = "Total Editing Minute"
        Me.TtlTm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DtCre
        '
        Me.DtCre.Text = "Create Date"
        Me.DtCre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DtUpd
        '
        Me.DtUpd.Text = "Last Update Time"
        Me.DtUpd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Ppi
        '
        Me.Ppi.Text = "Paper"
        Me.Ppi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PmUp
        '
        Me.PmUp.Text = "Top margin"
        Me.PmUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PmDw
        '
        Me.PmDw.Text = "buttom margin"
        Me.PmDw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PmLt
        '
        Me.PmLt.Text = "Left Margin"
        Me.PmLt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PmRt
        '
        Me.PmRt.Text = "Right Margin"
        Me.PmRt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Formula
        '
        Me.Formula.Text = "All Formulas"
        Me.Formula.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CrCode
        '
        Me.CrCode.Text = "Crystal Syntax"
        Me.CrCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VbCode
        '
        Me.VbCode.Text = "Basic Syntax"
        Me.VbCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FmrFct
        '
        Me.FmrFct.Text = "Elements of the Formula"
        Me.FmrFct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmIf
        '
        Me.FrmIf.Text = "Branches of the formula"
        Me.FrmIf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmRows
        '
        Me.FrmRows.Text = "Formula Lines"
        Me.FrmRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmChrs
        '
        Me.FrmChrs.Text = "Formula Chars"
        Me.FrmChrs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmCode
        '
        Me.FrmCode.Text = "Formula Codes"
        Me.FrmCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmCmt
        '
        Me.FrmCmt.Text = "Formula Comments"
        Me.FrmCmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmRto
        '
        Me.FrmRto.Text = "Comments percentage of code"
        Me.FrmRto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'St
        '
        Me.St.Text = "Analyze Start Time"
        Me.St.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Ed
        '
        Me.Ed.Text = "Analyze End Time"
        Me.Ed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Sts
        '
        Me.Sts.Text = "Status"
        Me.Sts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cmt
        '
        Me.Cmt.Text = "System Comment"
        '
        'cmsBtn
        '
        Me.cmsBtn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFileAdd, Me.tsmFileDel, Me.tsmFileUp, Me.tsmFileDown, Me.ToolStripSeparator2, Me.tsmPreview, Me.tsmAnalyze, Me.ToolStripSeparator1, Me.tsmCredit, Me.tsmVersion, Me.tsmHelp, Me.ToolStripSeparator4, Me.tsmCopySelection, Me.tsmCopyAll, Me.ToolStripSeparator3, Me.tsmClose})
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
        'tsmAnalyze
        '
        Me.tsmAnalyze.Name = "tsmAnalyze"
        Me.tsmAnalyze.Size = New System.Drawing.Size(183, 22)
        Me.tsmAnalyze.Text = "Analyze(&C)..."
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
        Me.tsmClose.Text = "Exit(&C)"
        '
        'SS
        '
        Me.SS.BackColor = System.Drawing.SystemColors.Control
        Me.SS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tss1})
        Me.SS.Location = New System.Drawing.Point(0, 708)
        Me.SS.Name = "SS"
        Me.SS.Size = New System.Drawing.Size(901, 22)
        Me.SS.TabIndex = 88
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(0, 17)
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
        Me.pnlWait.Controls.Add(Me.lblAnalyze)
        Me.pnlWait.Location = New System.Drawing.Point(535, 0)
        Me.pnlWait.Name = "pnlWait"
        Me.pnlWait.Size = New System.Drawing.Size(55, 61)
        Me.pnlWait.TabIndex = 91
        Me.pnlWait.Visible = False
        '
        'lblWait4
        '
        Me.lblWait4.BackColor = System.Drawing.Color.Gray
        Me.lblWait4.Location = New System.Drawing.Point(33, 30)
        Me.lblWait4.Name = "lblWait4"
        Me.lblWait4.Size = New System.Drawing.Size(10, 10)
        Me.lblWait4.TabIndex = 8
        '
        'lblWait5
        '
        Me.lblWait5.BackColor = System.Drawing.Color.Gray
        Me.lblWait5.Location = New System.Drawing.Point(21, 30)
        Me.lblWait5.Name = "lblWait5"
        Me.lblWait5.Size = New System.Drawing.Size(10, 10)
        Me.lblWait5.TabIndex = 7
        '
        'lblWait6
        '
        Me.lblWait6.BackColor = System.Drawing.Color.Gray
        Me.lblWait6.Location = New System.Drawing.Point(9, 30)
        Me.lblWait6.Name = "lblWait6"
        Me.lblWait6.Size = New System.Drawing.Size(10, 10)
        Me.lblWait6.TabIndex = 6
        '
        'lblWait3
        '
        Me.lblWait3.BackColor = System.Drawing.Color.Gray
        Me.lblWait3.Location = New System.Drawing.Point(33, 18)
        Me.lblWait3.Name = "lblWait3"
        Me.lblWait3.Size = New System.Drawing.Size(10, 10)
        Me.lblWait3.TabIndex = 5
        '
        'lblWait7
        '
        Me.lblWait7.BackColor = System.Drawing.Color.Gray
        Me.lblWait7.Location = New System.Drawing.Point(9, 18)
        Me.lblWait7.Name = "lblWait7"
        Me.lblWait7.Size = New System.Drawing.Size(10, 10)
        Me.lblWait7.TabIndex = 3
        '
        'lblWait2
        '
        Me.lblWait2.BackColor = System.Drawing.Color.Gray
        Me.lblWait2.Location = New System.Drawing.Point(33, 6)
        Me.lblWait2.Name = "lblWait2"
        Me.lblWait2.Size = New System.Drawing.Size(10, 10)
        Me.lblWait2.TabIndex = 2
        '
        'lblWait1
        '
        Me.lblWait1.BackColor = System.Drawing.Color.Gray
        Me.lblWait1.Location = New System.Drawing.Point(21, 6)
        Me.lblWait1.Name = "lblWait1"
        Me.lblWait1.Size = New System.Drawing.Size(10, 10)
        Me.lblWait1.TabIndex = 1
        '
        'lblWait0
        '
        Me.lblWait0.BackColor = System.Drawing.Color.Gray
        Me.lblWait0.Location = New System.Drawing.Point(9, 6)
        Me.lblWait0.Name = "lblWait0"
        Me.lblWait0.Size = New System.Drawing.Size(10, 10)
        Me.lblWait0.TabIndex = 0
        '
        'lblAnalyze
        '
        Me.lblAnalyze.AutoSize = True
        Me.lblAnalyze.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.lblAnalyze.Location = New System.Drawing.Point(1, 43)
        Me.lblAnalyze.Name = "lblAnalyze"
        Me.lblAnalyze.Size = New System.Drawing.Size(53, 12)
        Me.lblAnalyze.TabIndex = 9
        Me.lblAnalyze.Text = "analysis..."
        Me.lblAnalyze.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmCrAnalyzer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(901, 730)
        Me.Controls.Add(Me.pnlWait)
        Me.Controls.Add(Me.SS)
        Me.Controls.Add(Me.Grd)
        Me.Controls.Add(Me.pnlBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmCrAnalyzer"
        Me.Text = "Crystal Report Analyzer"
        Me.pnlBtn.ResumeLayout(False)
        Me.cmsBtn.ResumeLayout(False)
        Me.SS.ResumeLayout(False)
        Me.SS.PerformLayout()
        Me.pnlWait.ResumeLayout(False)
        Me.pnlWait.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
