<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCrViewerRiz
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCrViewerRiz))
        Me.spl = New System.Windows.Forms.SplitContainer
        Me.crvBefore = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.crvAfter = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.spl.Panel1.SuspendLayout()
        Me.spl.Panel2.SuspendLayout()
        Me.spl.SuspendLayout()
        Me.SuspendLayout()
        '
        'spl
        '
        Me.spl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spl.Location = New System.Drawing.Point(6, 6)
        Me.spl.Name = "spl"
        Me.spl.Panel1.Controls.Add(Me.crvBefore)
        Me.spl.Panel2.Controls.Add(Me.crvAfter)
        Me.spl.Size = New System.Drawing.Size(996, 713)
        Me.spl.SplitterDistance = 496
        Me.spl.TabIndex = 0
        '
        'crvBefore
        '
        Me.crvBefore.ActiveViewIndex = -1
        Me.crvBefore.AllowDrop = True
        Me.crvBefore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvBefore.DisplayGroupTree = False
        Me.crvBefore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvBefore.Name = "crvBefore"
        Me.crvBefore.SelectionFormula = ""
        Me.crvBefore.ShowExportButton = False
        Me.crvBefore.TabIndex = 1
        Me.crvBefore.ViewTimeSelectionFormula = ""
        '
        'crvAfter
        '
        Me.crvAfter.ActiveViewIndex = -1
        Me.crvAfter.AllowDrop = True
        Me.crvAfter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvAfter.DisplayGroupTree = False
        Me.crvAfter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvAfter.Name = "crvAfter"
        Me.crvAfter.SelectionFormula = ""
        Me.crvAfter.ShowExportButton = False
        Me.crvAfter.TabIndex = 2
        Me.crvAfter.ViewTimeSelectionFormula = ""
        '
        'FrmCrViewerRiz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 725)
        Me.Controls.Add(Me.spl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmCrViewerRiz"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CrystalReportViewer (before / after conversion)"
        Me.spl.Panel1.ResumeLayout(False)
        Me.spl.Panel2.ResumeLayout(False)
        Me.spl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spl As System.Windows.Forms.SplitContainer
    Friend WithEvents crvBefore As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents crvAfter As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
