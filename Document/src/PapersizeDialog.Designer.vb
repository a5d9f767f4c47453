<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PapersizeDialog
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBoxInstallPrinters = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.RadioButtonLandscape = New System.Windows.Forms.RadioButton
        Me.RadioButtonPortrait = New System.Windows.Forms.RadioButton
        Me.RadioButtonUnitIn = New System.Windows.Forms.RadioButton
        Me.RadioButtonUnitCm = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBoxPaperName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBoxPaperHeight = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBoxPaperWidth = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBoxHSrollInterval = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBoxMarginBottom = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBoxMarginTop = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBoxMarginRight = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxMarginLeft = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBoxAddNewPapersize = New System.Windows.Forms.CheckBox
        Me.ButtonSavePapersize = New System.Windows.Forms.Button
        Me.ButtonDeletePaper = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBoxPapersizes = New System.Windows.Forms.ListBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxInstallPrinters)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 62)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "打印机"
        '
        'ComboBoxInstallPrinters
        '
        Me.ComboBoxInstallPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInstallPrinters.FormattingEnabled = True
        Me.ComboBoxInstallPrinters.Location = New System.Drawing.Point(15, 20)
        Me.ComboBoxInstallPrinters.Name = "ComboBoxInstallPrinters"
        Me.ComboBoxInstallPrinters.Size = New System.Drawing.Size(335, 20)
        Me.ComboBoxInstallPrinters.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.RadioButtonUnitIn)
        Me.GroupBox2.Controls.Add(Me.RadioButtonUnitCm)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.CheckBoxAddNewPapersize)
        Me.GroupBox2.Controls.Add(Me.ButtonSavePapersize)
        Me.GroupBox2.Controls.Add(Me.ButtonDeletePaper)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ListBoxPapersizes)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 71)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(468, 276)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "纸张"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButtonLandscape)
        Me.GroupBox5.Controls.Add(Me.RadioButtonPortrait)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 186)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(74, 73)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "方向"
        '
        'RadioButtonLandscape
        '
        Me.RadioButtonLandscape.AutoSize = True
        Me.RadioButtonLandscape.Checked = True
        Me.RadioButtonLandscape.Location = New System.Drawing.Point(6, 46)
        Me.RadioButtonLandscape.Name = "RadioButtonLandscape"
        Me.RadioButtonLandscape.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonLandscape.TabIndex = 10
        Me.RadioButtonLandscape.TabStop = True
        Me.RadioButtonLandscape.Text = "横向(&L)"
        Me.RadioButtonLandscape.UseVisualStyleBackColor = True
        '
        'RadioButtonPortrait
        '
        Me.RadioButtonPortrait.AutoSize = True
        Me.RadioButtonPortrait.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonPortrait.Name = "RadioButtonPortrait"
        Me.RadioButtonPortrait.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonPortrait.TabIndex = 9
        Me.RadioButtonPortrait.Text = "纵向(&R)"
        Me.RadioButtonPortrait.UseVisualStyleBackColor = True
        '
        'RadioButtonUnitIn
        '
        Me.RadioButtonUnitIn.AutoSize = True
        Me.RadioButtonUnitIn.Checked = True
        Me.RadioButtonUnitIn.Location = New System.Drawing.Point(261, 103)
        Me.RadioButtonUnitIn.Name = "RadioButtonUnitIn"
        Me.RadioButtonUnitIn.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonUnitIn.TabIndex = 8
        Me.RadioButtonUnitIn.TabStop = True
        Me.RadioButtonUnitIn.Text = "英制(&E)"
        Me.RadioButtonUnitIn.UseVisualStyleBackColor = True
        '
        'RadioButtonUnitCm
        '
        Me.RadioButtonUnitCm.AutoSize = True
        Me.RadioButtonUnitCm.Location = New System.Drawing.Point(177, 101)
        Me.RadioButtonUnitCm.Name = "RadioButtonUnitCm"
        Me.RadioButtonUnitCm.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonUnitCm.TabIndex = 7
        Me.RadioButtonUnitCm.Text = "公制(&M)"
        Me.RadioButtonUnitCm.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(136, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "单位:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxPaperName)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.TextBoxPaperHeight)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.TextBoxPaperWidth)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 123)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(437, 57)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "格式"
        '
        'TextBoxPaperName
        '
        Me.TextBoxPaperName.Enabled = False
        Me.TextBoxPaperName.Location = New System.Drawing.Point(55, 24)
        Me.TextBoxPaperName.Name = "TextBoxPaperName"
        Me.TextBoxPaperName.Size = New System.Drawing.Size(169, 21)
        Me.TextBoxPaperName.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "格式名"
        '
        'TextBoxPaperHeight
        '
        Me.TextBoxPaperHeight.Location = New System.Drawing.Point(368, 24)
        Me.TextBoxPaperHeight.Name = "TextBoxPaperHeight"
        Me.TextBoxPaperHeight.Size = New System.Drawing.Size(63, 21)
        Me.TextBoxPaperHeight.TabIndex = 11
        Me.TextBoxPaperHeight.Text = "0.00in"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(331, 30)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 12)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "高度:"
        '
        'TextBoxPaperWidth
        '
        Me.TextBoxPaperWidth.Location = New System.Drawing.Point(267, 24)
        Me.TextBoxPaperWidth.Name = "TextBoxPaperWidth"
        Me.TextBoxPaperWidth.Size = New System.Drawing.Size(58, 21)
        Me.TextBoxPaperWidth.TabIndex = 10
        Me.TextBoxPaperWidth.Text = "0.00in"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(230, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 12)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "宽度:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBoxHSrollInterval)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.HScrollBar1)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.TextBoxMarginBottom)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBoxMarginTop)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.TextBoxMarginRight)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TextBoxMarginLeft)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(95, 186)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(357, 73)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "打印区域边距"
        '
        'TextBoxHSrollInterval
        '
        Me.TextBoxHSrollInterval.Enabled = False
        Me.TextBoxHSrollInterval.Location = New System.Drawing.Point(283, 41)
        Me.TextBoxHSrollInterval.Name = "TextBoxHSrollInterval"
        Me.TextBoxHSrollInterval.Size = New System.Drawing.Size(68, 21)
        Me.TextBoxHSrollInterval.TabIndex = 17
        Me.TextBoxHSrollInterval.Text = "10(0.01in)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(242, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 12)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "间隔:"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Enabled = False
        Me.HScrollBar1.Location = New System.Drawing.Point(286, 17)
        Me.HScrollBar1.Maximum = 1000
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(58, 11)
        Me.HScrollBar1.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(242, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "微调器"
        '
        'TextBoxMarginBottom
        '
        Me.TextBoxMarginBottom.Location = New System.Drawing.Point(165, 41)
        Me.TextBoxMarginBottom.Name = "TextBoxMarginBottom"
        Me.TextBoxMarginBottom.Size = New System.Drawing.Size(71, 21)
        Me.TextBoxMarginBottom.TabIndex = 15
        Me.TextBoxMarginBottom.Text = "0.00in"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(124, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "底部:"
        '
        'TextBoxMarginTop
        '
        Me.TextBoxMarginTop.Location = New System.Drawing.Point(165, 14)
        Me.TextBoxMarginTop.Name = "TextBoxMarginTop"
        Me.TextBoxMarginTop.Size = New System.Drawing.Size(71, 21)
        Me.TextBoxMarginTop.TabIndex = 13
        Me.TextBoxMarginTop.Text = "0.00in"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(124, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "顶端:"
        '
        'TextBoxMarginRight
        '
        Me.TextBoxMarginRight.Location = New System.Drawing.Point(47, 41)
        Me.TextBoxMarginRight.Name = "TextBoxMarginRight"
        Me.TextBoxMarginRight.Size = New System.Drawing.Size(71, 21)
        Me.TextBoxMarginRight.TabIndex = 14
        Me.TextBoxMarginRight.Text = "0.00in"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "右  :"
        '
        'TextBoxMarginLeft
        '
        Me.TextBoxMarginLeft.Location = New System.Drawing.Point(47, 14)
        Me.TextBoxMarginLeft.Name = "TextBoxMarginLeft"
        Me.TextBoxMarginLeft.Size = New System.Drawing.Size(71, 21)
        Me.TextBoxMarginLeft.TabIndex = 12
        Me.TextBoxMarginLeft.Text = "0.00in"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 12)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "左  :"
        '
        'CheckBoxAddNewPapersize
        '
        Me.CheckBoxAddNewPapersize.AutoSize = True
        Me.CheckBoxAddNewPapersize.Location = New System.Drawing.Point(15, 102)
        Me.CheckBoxAddNewPapersize.Name = "CheckBoxAddNewPapersize"
        Me.CheckBoxAddNewPapersize.Size = New System.Drawing.Size(102, 16)
        Me.CheckBoxAddNewPapersize.TabIndex = 6
        Me.CheckBoxAddNewPapersize.Text = "创建新格式(&N)"
        Me.CheckBoxAddNewPapersize.UseVisualStyleBackColor = True
        '
        'ButtonSavePapersize
        '
        Me.ButtonSavePapersize.Location = New System.Drawing.Point(362, 71)
        Me.ButtonSavePapersize.Name = "ButtonSavePapersize"
        Me.ButtonSavePapersize.Size = New System.Drawing.Size(88, 25)
        Me.ButtonSavePapersize.TabIndex = 5
        Me.ButtonSavePapersize.Text = "保存格式(&S)"
        Me.ButtonSavePapersize.UseVisualStyleBackColor = True
        '
        'ButtonDeletePaper
        '
        Me.ButtonDeletePaper.Location = New System.Drawing.Point(362, 32)
        Me.ButtonDeletePaper.Name = "ButtonDeletePaper"
        Me.ButtonDeletePaper.Size = New System.Drawing.Size(88, 25)
        Me.ButtonDeletePaper.TabIndex = 4
        Me.ButtonDeletePaper.Text = "删除格式(&D)"
        Me.ButtonDeletePaper.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "所有格式:"
        '
        'ListBoxPapersizes
        '
        Me.ListBoxPapersizes.FormattingEnabled = True
        Me.ListBoxPapersizes.ItemHeight = 12
        Me.ListBoxPapersizes.Location = New System.Drawing.Point(12, 32)
        Me.ListBoxPapersizes.Name = "ListBoxPapersizes"
        Me.ListBoxPapersizes.ScrollAlwaysVisible = True
        Me.ListBoxPapersizes.Size = New System.Drawing.Size(344, 64)
        Me.ListBoxPapersizes.TabIndex = 3
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(376, 40)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 25)
        Me.ButtonCancel.TabIndex = 19
        Me.ButtonCancel.Text = "取消(&C)"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(376, 9)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 25)
        Me.ButtonOK.TabIndex = 18
        Me.ButtonOK.Text = "确定(&O)"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'PapersizeDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(494, 359)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PapersizeDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "纸张设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxInstallPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBoxPapersizes As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxAddNewPapersize As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSavePapersize As System.Windows.Forms.Button
    Friend WithEvents ButtonDeletePaper As System.Windows.Forms.Button
    Friend WithEvents TextBoxMarginBottom As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMarginTop As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMarginRight As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMarginLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxHSrollInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPaperHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPaperWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPaperName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonUnitIn As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUnitCm As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPortrait As System.Windows.Forms.RadioButton
End Class
