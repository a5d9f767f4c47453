''' <summary>
''' A Windows form that shows Crystal reports: the user picks a report from a toolbar combo box, and
''' menu items open page setup, load another report file, show print options and print. A single
''' Document.Factory created on Load holds the report list, the current document and the viewer, and
''' every handler works through it, so Load must run before any of them.
''' </summary>
Public Class FormPapersizeDialogDemo

    Dim CryFactory As Document.Factory
    ''' <summary>
    ''' Set while the combo box is rebound, so that selection changes raised by the rebinding do not
    ''' load a report.
    ''' </summary>
    Dim IsLoadOtherReport As Boolean
    Private Sub FormPapersizeDialogDemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        CryFactory = New Document.Factory()
        CryFactory.cryReportViewer = Me.CrystalReportViewer1
        With ToolStripComboBoxReports.ComboBox
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DataSource = CryFactory.Reports
        End With
    End Sub
    
    '选择其中一个报表
    Private Sub ToolStripComboBoxReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxReports.SelectedIndexChanged
        If IsLoadOtherReport Then

        Else
            ' The report is chosen by the combo box's displayed text.
            CryFactory.LoadReport(ToolStripComboBoxReports.Text)

            CrystalReportViewer1.Zoom(2)
        End If
    End Sub

    '显示页面设置类式对话框
    Private Sub ToolStripMenuItemSetPrintOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSetPrintOptions.Click
        CryFactory.ShowPapersizeDialog()
    End Sub

    '加载其它报表
    Private Sub ToolStripMenuItemLoadOtherReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLoadOtherReport.Click
        IsLoadOtherReport = True
        CryFactory.ChooseReportFile()
        With ToolStripComboBoxReports.ComboBox
            .DataSource = CryFactory.Reports
        End With
        ' Once the flag is cleared, no report is loaded until the user changes the selection
        ' again.
        IsLoadOtherReport = False
    End Sub

    Private Sub ToolStripMenuItemShowDocumentInformations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemShowDocumentInformations.Click
        CryFactory.ShowPrintOptions()
    End Sub

    Private Sub ToolStripMenuItemPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPrint.Click
        ' Prints one uncollated copy; start and end pages of 0 print every page.
        CryFactory.CryDocument.PrintToPrinter(1, False, 0, 0)
    End Sub

End Class
