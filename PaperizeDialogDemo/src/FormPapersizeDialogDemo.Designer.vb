<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPapersizeDialogDemo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripComboBoxReports = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSetPrintOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemLoadOtherReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemShowDocumentInformations = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 24)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(574, 355)
        Me.CrystalReportViewer1.TabIndex = 0
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxReports, Me.ToolStripMenuItemFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(574, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripComboBoxReports
        '
        Me.ToolStripComboBoxReports.BackColor = System.Drawing.Color.Cornsilk
        Me.ToolStripComboBoxReports.Name = "ToolStripComboBoxReports"
        Me.ToolStripComboBoxReports.Size = New System.Drawing.Size(200, 20)
        Me.ToolStripComboBoxReports.ToolTipText = "报表集名称"
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSetPrintOptions, Me.ToolStripMenuItemLoadOtherReport, Me.ToolStripMenuItemShowDocumentInformations, Me.ToolStripMenuItem1, Me.ToolStripMenuItemPrint})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        Me.ToolStripMenuItemFile.Size = New System.Drawing.Size(83, 20)
        Me.ToolStripMenuItemFile.Text = "报表操作(&R)"
        '
        'ToolStripMenuItemSetPrintOptions
        '
        Me.ToolStripMenuItemSetPrintOptions.Name = "ToolStripMenuItemSetPrintOptions"
        Me.ToolStripMenuItemSetPrintOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemSetPrintOptions.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItemSetPrintOptions.Text = "格式设置(&P)..."
        '
        'ToolStripMenuItemLoadOtherReport
        '
        Me.ToolStripMenuItemLoadOtherReport.Name = "ToolStripMenuItemLoadOtherReport"
        Me.ToolStripMenuItemLoadOtherReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemLoadOtherReport.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItemLoadOtherReport.Text = "其它报表(&L)..."
        '
        'ToolStripMenuItemShowDocumentInformations
        '
        Me.ToolStripMenuItemShowDocumentInformations.Name = "ToolStripMenuItemShowDocumentInformations"
        Me.ToolStripMenuItemShowDocumentInformations.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemShowDocumentInformations.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItemShowDocumentInformations.Text = "当前配置(&I)..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(192, 6)
        '
        'ToolStripMenuItemPrint
        '
        Me.ToolStripMenuItemPrint.Name = "ToolStripMenuItemPrint"
        Me.ToolStripMenuItemPrint.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItemPrint.Text = "打印测试"
        '
        'FormPapersizeDialogDemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 379)
        Me.Controls.Add(Me.CrystalReportViewer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormPapersizeDialogDemo"
        Me.Text = "报表配置演示"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripComboBoxReports As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSetPrintOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemLoadOtherReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemShowDocumentInformations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPrint As System.Windows.Forms.ToolStripMenuItem

End Class
