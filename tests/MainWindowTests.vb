Imports Document
Imports PaperizeDialogDemo

''' <summary>The demo's main window, driven through its own menu and reports box.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Show runs the form's Load handler, and binding the list selects its first name, which loads
    ''' that report into the viewer.
    ''' </summary>
    <Fact>
    Public Sub StartListsTheSavedReportsAndLoadsTheFirst()
        Dim saved As ConfigInformationCollection = SaveReports("Sales", "Stock")
        Using form As New FormPapersizeDialogDemo
            form.Show()
            Assert.Equal(saved.Names, form.ToolStripComboBoxReports.Items.Cast(Of String))
            ' The stub viewer's text includes the report's file path after each refresh, so
            ' containment proves which report was loaded.
            Assert.Contains(saved(saved.Names(0)).ReportFile, form.CrystalReportViewer1.Text)
        End Using
    End Sub

    ''' <summary>
    ''' One test walks through adding a report from the file dialog, adding the same file again,
    ''' changing its orientation, and cancelling a later choice.
    ''' </summary>
    <Fact>
    Public Sub LoadOtherReportAddsItOnceAndCancelChangesNothing()
        Dim file As String = NewCollectionFile()
        Dim sales As String = ReportFile("Sales")
        Using form As New FormPapersizeDialogDemo
            form.Show()
            ' Answer hands the file dialog opened by ChooseReportFile to ChooseFile, which types
            ' the path and presses Open.
            Answer(AddressOf form.ToolStripMenuItemLoadOtherReport.PerformClick, Sub(d) ChooseFile(d, sales))
            Assert.Equal({"Sales"}, form.ToolStripComboBoxReports.Items.Cast(Of String))
            Assert.Contains(sales, form.CrystalReportViewer1.Text)
            ' A fresh collection rereads the saved file, so these checks test what was written to
            ' disk rather than the form's memory.
            Dim loaded As DocumentInformation = New ConfigInformationCollection().Item("Sales")
            Assert.Equal(sales, loaded.ReportFile)
            Assert.Equal("PDF", loaded.PrintOptions.PrinterName)

            ' Picking the same file a second time must not add a second entry to the saved
            ' collection.
            Answer(AddressOf form.ToolStripMenuItemLoadOtherReport.PerformClick, Sub(d) ChooseFile(d, sales))
            Assert.Equal({"Sales"}, New ConfigInformationCollection().Names)
            ' OK in the settings dialog must save the landscape choice for the report that is
            ' currently loaded.
            Answer(AddressOf form.ToolStripMenuItemSetPrintOptions.PerformClick,
                   Sub(d)
                       DirectCast(d, PapersizeDialog).RadioButtonLandscape.Checked = True
                       DirectCast(d, PapersizeDialog).ButtonOK.PerformClick()
                   End Sub)
            Assert.True(New ConfigInformationCollection().Item("Sales").PrintOptions.Papersize.IsLandscape)

            ' The file's write time is compared so that the test proves a cancelled file dialog
            ' writes nothing.
            Dim written As Date = IO.File.GetLastWriteTimeUtc(file)
            Answer(AddressOf form.ToolStripMenuItemLoadOtherReport.PerformClick, Sub(d) ChooseFile(d, Nothing))
            Assert.Equal(written, IO.File.GetLastWriteTimeUtc(file))
            Assert.Equal({"Sales"}, form.ToolStripComboBoxReports.Items.Cast(Of String))
        End Using
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex raises SelectedIndexChanged, which loads the second report and calls
    ''' Zoom(2). The stub then prints "Zoom: 2".
    ''' </summary>
    <Fact>
    Public Sub PickingASavedReportLoadsAndZoomsIt()
        Dim saved As ConfigInformationCollection = SaveReports("Sales", "Stock")
        Using form As New FormPapersizeDialogDemo
            form.Show()
            form.ToolStripComboBoxReports.SelectedIndex = 1
            Assert.Contains(saved(saved.Names(1)).ReportFile, form.CrystalReportViewer1.Text)
            Assert.Contains("Zoom: 2", form.CrystalReportViewer1.Text)
        End Using
        ' LoadReport reports failure with False for a name the saved collection does not hold.
        Assert.False(New Factory().LoadReport("Unknown"))
    End Sub

    ''' <summary>
    ''' The information window is expected to show the loaded report's DocumentInformation in its
    ''' single PropertyGrid.
    ''' </summary>
    <Fact>
    Public Sub CurrentSettingsShowTheLoadedReportOnly()
        SaveReports("Sales")
        Dim shown As Object = Nothing
        Using form As New FormPapersizeDialogDemo
            form.Show()
            Answer(AddressOf form.ToolStripMenuItemShowDocumentInformations.PerformClick,
                   Sub(d)
                       shown = Descendants(d).OfType(Of PropertyGrid).Single().SelectedObject
                       d.Close()
                   End Sub)
        End Using
        Assert.Equal("Sales", DirectCast(shown, DocumentInformation).Name)

        shown = Nothing
        ' A Factory that has loaded no report opens no window, so the answer never runs and shown
        ' stays Nothing.
        Answer(AddressOf New Factory().ShowPrintOptions, Sub(d) shown = d)
        Assert.Null(shown)
    End Sub

    ''' <summary>
    ''' US Letter is 612 × 792 points, and landscape must swap that to 792 × 612 in the printed
    ''' PDF's page size.
    ''' </summary>
    <Fact>
    Public Sub PrintTestPrintsTheReportWithItsOptions()
        Dim saved As ConfigInformationCollection = SaveReports("Sales")
        With saved("Sales").PrintOptions
            .PrinterName = "PDF"
            .Papersize = Converter.DrawingPapersizeToDocumentPapersize(Printing.Papersize("PDF", "US Letter"))
            .Papersize.IsLandscape = True
        End With
        saved.Save()
        ' The test expects the PDF queue to write its output to a PDF folder in the user's home
        ' directory.
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(folder)
        Dim before As String() = IO.Directory.GetFiles(folder)
        Using form As New FormPapersizeDialogDemo
            form.Show()
            form.ToolStripMenuItemPrint.PerformClick()
        End Using
        ' cups-pdf writes the file while it converts: wait until pdfinfo reads a page size from it.
        Dim info As String = ""
        ' The test polls once a second for up to a minute. Files that existed before printing are
        ' excluded, so only the new PDF is checked.
        For wait As Integer = 1 To 60
            Threading.Thread.Sleep(1000)
            Dim printed As String = IO.Directory.GetFiles(folder, "*.pdf").Except(before).FirstOrDefault()
            If printed Is Nothing Then Continue For
            Using pdfinfo As Process = Process.Start(New ProcessStartInfo("pdfinfo", """" & printed & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                info = pdfinfo.StandardOutput.ReadToEnd()
            End Using
            If info.Contains("Page size:") Then Exit For
        Next
        Assert.Contains("792 x 612 pts", info)
    End Sub

End Class
