Imports Document

''' <summary>The paper settings dialog, acted on through its own controls as a user would.</summary>
Public Class PapersizeDialogTests

    Private Shared Function OptionsOn(ByVal paperName As String) As PrintOptions
        Dim options As New PrintOptions With {.PrinterName = "PDF"}
        options.Papersize = Converter.DrawingPapersizeToDocumentPapersize(Printing.Papersize("PDF", paperName))
        options.Margins = New Margins With {.Left = 50, .Top = 50, .Right = 100, .Bottom = 50}
        Return options
    End Function

    ''' <summary>Opens the dialog on the options; changes counts the events it raises.</summary>
    Private Shared Function Open(ByVal options As PrintOptions, ByVal changes As List(Of PrintOptions)) As PapersizeDialog
        ' Each raised options object is cloned, so later edits inside the dialog cannot alter the
        ' recorded entries.
        Dim arg As New PapersizeDialogArg With {.PrintOptions = options}
        AddHandler arg.PrintOptionsChanged, Sub(o) changes.Add(o.Clone())
        Dim dialog As New PapersizeDialog
        dialog.SetArg(arg)
        dialog.Show()
        Return dialog
    End Function

    ''' <summary>
    ''' The paper is taken from the list's own items, because SelectedItem only selects an object
    ''' that the list holds.
    ''' </summary>
    Private Shared Sub Pick(ByVal dialog As PapersizeDialog, ByVal paperName As String)
        dialog.ListBoxPapersizes.SelectedItem = dialog.ListBoxPapersizes.Items.Cast(Of System.Drawing.Printing.PaperSize).First(Function(p) p.PaperName = paperName)
    End Sub

    ''' <summary>A mouse click near the control's top left corner (a scroll bar's left arrow), as the windowing system sends it.</summary>
    Private Shared Sub Click(ByVal control As Control)
        ' WndProc is protected and is reached through reflection. The two messages press and then
        ' release the button at one position, as the windowing system would send them.
        Dim wndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        wndProc.Invoke(control, {Message.Create(control.Handle, &H201, New IntPtr(1), New IntPtr(&H10001))})
        wndProc.Invoke(control, {Message.Create(control.Handle, &H202, IntPtr.Zero, New IntPtr(&H10001))})
    End Sub

    ''' <summary>A factory, with the viewer given, that loaded the saved report Sales on US Letter.</summary>
    Private Shared Function SalesOnUsLetter(ByVal viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer) As Factory
        ' The US Letter options are saved before loading, so the factory's report starts on US
        ' Letter with PDF as its printer.
        Dim saved As ConfigInformationCollection = SaveReports("Sales")
        saved("Sales").PrintOptions = OptionsOn("US Letter")
        saved.Save()
        Dim factory As New Factory With {.cryReportViewer = viewer}
        factory.LoadReport("Sales")
        Return factory
    End Function

    ''' <summary>
    ''' Each dialog change is applied to the report right away: US Legal gives paper size 5 in the
    ''' viewer. Its 14 in height shows as 35.56 cm. A top margin of 2.54 cm is 1 in, which is 100
    ''' hundredths or 1440 twips, and it is applied when focus leaves the box. OK must then save all
    ''' three changes.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogChangesTheReportAndOkSavesThem()
        Dim viewer As New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Dim factory As Factory = SalesOnUsLetter(viewer)
        Answer(AddressOf factory.ShowPapersizeDialog,
               Sub(form)
                   Dim dialog As PapersizeDialog = DirectCast(form, PapersizeDialog)
                   Assert.Equal("PDF", dialog.ComboBoxInstallPrinters.Text)
                   Assert.Equal("US Letter", dialog.ListBoxPapersizes.SelectedItem.PaperName)
                   Pick(dialog, "US Legal")
                   Assert.Contains("Paper size: 5", viewer.Text)
                   dialog.RadioButtonLandscape.Checked = True
                   Assert.Contains("Orientation: Landscape", viewer.Text)
                   dialog.RadioButtonUnitCm.Checked = True
                   Assert.Equal("35.56cm", dialog.TextBoxPaperHeight.Text)
                   dialog.TextBoxMarginTop.Focus()
                   dialog.TextBoxMarginTop.Text = "2.54cm"
                   dialog.TextBoxMarginLeft.Focus()
                   Assert.Contains("top 1440", viewer.Text)
                   dialog.ButtonOK.PerformClick()
               End Sub)
        Dim options As PrintOptions = New ConfigInformationCollection().Item("Sales").PrintOptions
        Assert.Equal("US Legal", options.Papersize.PaperName)
        Assert.True(options.Papersize.IsLandscape)
        Assert.Equal(100, options.Margins.Top)

        ' With no saved collection, no report is loaded, so ShowPapersizeDialog is expected to
        ' open nothing.
        NewCollectionFile()
        Dim opened As Form = Nothing
        Answer(AddressOf New Factory().ShowPapersizeDialog, Sub(d) opened = d)
        Assert.Null(opened)
    End Sub

    ''' <summary>
    ''' Choosing the orientation already set, or moving focus between boxes without editing them,
    ''' must raise nothing. A new paper and then landscape must raise exactly two changes, in that
    ''' order.
    ''' </summary>
    <Fact>
    Public Sub ChangesAreRaisedOnlyWhenTheOptionsChange()
        Dim changes As New List(Of PrintOptions)
        Using dialog As PapersizeDialog = Open(OptionsOn("US Letter"), changes)
            Assert.Equal("US Letter", dialog.ListBoxPapersizes.SelectedItem.PaperName)
            dialog.RadioButtonPortrait.Checked = True
            dialog.TextBoxMarginLeft.Focus()
            dialog.TextBoxMarginTop.Focus()
            Assert.Empty(changes)
            Pick(dialog, "US Legal")
            dialog.RadioButtonLandscape.Checked = True
            Assert.Equal(2, changes.Count)
            Assert.Equal("US Legal", changes(0).Papersize.PaperName)
            Assert.False(changes(0).Papersize.IsLandscape)
            Assert.True(changes(1).Papersize.IsLandscape)
        End Using
    End Sub

    ''' <summary>
    ''' A printer that is not installed is replaced by PDF when the dialog opens, and this raises
    ''' one change. Choosing another printer entry must load a new paper list and keep the paper
    ''' selected by its name.
    ''' </summary>
    <Fact>
    Public Sub ThePrinterBoxChoosesTheReportsPrinter()
        Dim changes As New List(Of PrintOptions)
        Dim options As PrintOptions = OptionsOn("US Letter")
        options.PrinterName = "Removed printer"
        Using dialog As PapersizeDialog = Open(options, changes)
            Assert.Equal("PDF", changes.Single().PrinterName)
            Assert.Equal("US Letter", dialog.ListBoxPapersizes.SelectedItem.PaperName)
            ' One queue here: a second entry in the printer box stands for another printer.
            dialog.ComboBoxInstallPrinters.DataSource = {"PDF", "PDF"}
            Dim papers As Object = dialog.ListBoxPapersizes.DataSource
            dialog.ComboBoxInstallPrinters.SelectedIndex = 1
            Assert.NotSame(papers, dialog.ListBoxPapersizes.DataSource)
            Assert.Equal("US Letter", dialog.ListBoxPapersizes.SelectedItem.PaperName)
        End Using
    End Sub

    ''' <summary>
    ''' The bar is enabled only while a margin box has focus. Its maximum is the paper size less the
    ''' opposite margin: 850 − 100 = 750 for left, and 1100 − 50 = 1050 for bottom. One click on the
    ''' left arrow moves 50 to 49, but the change is raised only when focus leaves the box.
    ''' </summary>
    <Fact>
    Public Sub MarginScrollsWithinThePaperLessTheOppositeMargin()
        Dim changes As New List(Of PrintOptions)
        Using dialog As PapersizeDialog = Open(OptionsOn("US Letter"), changes)
            Assert.False(dialog.HScrollBar1.Enabled)
            dialog.TextBoxMarginLeft.Focus()
            Assert.True(dialog.HScrollBar1.Enabled)
            Assert.Equal(750, dialog.HScrollBar1.Maximum)
            Assert.Equal(50, dialog.HScrollBar1.Value)
            Click(dialog.HScrollBar1)
            Assert.True(dialog.HScrollBar1.Enabled)
            Assert.Equal("0.49in", dialog.TextBoxMarginLeft.Text)
            Assert.Empty(changes)
            dialog.TextBoxMarginBottom.Focus()
            Assert.Equal(49, changes.Single().Margins.Left)
            Assert.Equal(1050, dialog.HScrollBar1.Maximum)
            ' A typed margin beyond the scroll range puts the bar at its end.
            dialog.TextBoxMarginBottom.Text = "20in"
            dialog.TextBoxMarginTop.Focus()
            dialog.TextBoxMarginBottom.Focus()
            Assert.Equal(1050, dialog.HScrollBar1.Value)
        End Using
    End Sub

    ''' <summary>
    ''' Paper names are compared against the printer's existing papers ignoring case and surrounding
    ''' spaces, so " us LETTER " blocks saving. 10.16 cm is 4 in, or 400 hundredths, and 15.24 cm is
    ''' 6 in, or 600.
    ''' </summary>
    <Fact>
    Public Sub NewPaperIsSavedOnlyUnderANewNameAndCanBeDeleted()
        Dim changes As New List(Of PrintOptions)
        Using dialog As PapersizeDialog = Open(OptionsOn("A4"), changes)
            dialog.CheckBoxAddNewPapersize.Checked = True
            Assert.False(dialog.ButtonDeletePaper.Enabled)
            dialog.TextBoxPaperName.Text = " us LETTER "
            Assert.False(dialog.ButtonSavePapersize.Enabled)
            dialog.TextBoxPaperName.Text = "Test label"
            Assert.True(dialog.ButtonSavePapersize.Enabled)
            dialog.RadioButtonUnitCm.Checked = True
            dialog.TextBoxPaperWidth.Text = "10.16cm"
            dialog.TextBoxPaperHeight.Text = "15.24cm"
            dialog.ButtonSavePapersize.PerformClick()
            ' The paper is deleted in Finally so that a failed assertion still leaves the
            ' printer's paper list as it was.
            Try
                Assert.Equal("Test label", dialog.ListBoxPapersizes.SelectedItem.PaperName)
                Assert.Equal("Test label", changes.Last().Papersize.PaperName)
                Assert.Equal(400, changes.Last().Papersize.Width)
                Assert.Equal(600, Printing.Papersize("PDF", "Test label").Height)
            Finally
                dialog.ButtonDeletePaper.PerformClick()
            End Try
            Assert.DoesNotContain(Printing.Papersizes("PDF"), Function(p) p.PaperName = "Test label")
            Assert.DoesNotContain(dialog.ListBoxPapersizes.Items.Cast(Of System.Drawing.Printing.PaperSize), Function(p) p.PaperName = "Test label")
        End Using
    End Sub

    ''' <summary>
    ''' Cancel must restore the report's previous options, paper 1 and portrait, even though the
    ''' dialog had applied US Legal and landscape. The saved information must also still name US
    ''' Letter.
    ''' </summary>
    <Fact>
    Public Sub CancelPutsThePreviousOptionsBack()
        Dim factory As Factory = SalesOnUsLetter(Nothing)
        Answer(AddressOf factory.ShowPapersizeDialog,
               Sub(form)
                   Dim dialog As PapersizeDialog = DirectCast(form, PapersizeDialog)
                   Pick(dialog, "US Legal")
                   dialog.RadioButtonLandscape.Checked = True
                   Assert.Equal(5, CInt(factory.CryDocument.PrintOptions.PaperSize))
                   dialog.ButtonCancel.PerformClick()
               End Sub)
        Assert.Equal(1, CInt(factory.CryDocument.PrintOptions.PaperSize))
        Assert.Equal(CrystalDecisions.Shared.PaperOrientation.Portrait, factory.CryDocument.PrintOptions.PaperOrientation)
        Answer(AddressOf factory.ShowPrintOptions,
               Sub(form)
                   Dim shown As DocumentInformation = Descendants(form).OfType(Of PropertyGrid).Single().SelectedObject
                   Assert.Equal("US Letter", shown.PrintOptions.Papersize.PaperName)
                   form.Close()
               End Sub)
    End Sub

End Class
