Imports Document
Imports CryShared = CrystalDecisions.Shared
Imports Cry = CrystalDecisions.CrystalReports.Engine

''' <summary>The library's public calls: Serialize, the saved collection, Converter and Printing, on the PDF queue.</summary>
Public Class LibraryTests

    ''' <summary>
    ''' Margins are in hundredths of an inch: left 0.5 in, top 0.6 in, right 0.7 in, bottom 0.8 in.
    ''' The paper is US Legal, RawKind 5, 8.5 × 14 in, on the PDF queue.
    ''' </summary>
    Private Shared Function Sample() As DocumentInformation
        Dim info As New DocumentInformation With {.Name = "Sales", .ReportFile = "/reports/Sales.rpt"}
        info.PrintOptions.PrinterName = "PDF"
        info.PrintOptions.Papersize = New Papersize With {.PaperName = "US Legal", .RawKind = 5, .Width = 850, .Height = 1400, .IsLandscape = True}
        info.PrintOptions.Margins = New Margins With {.Left = 50, .Top = 60, .Right = 70, .Bottom = 80}
        Return info
    End Function

    <Theory>
    <InlineData(Serialize.FormatType.Binary)>
    <InlineData(Serialize.FormatType.Soap)>
    <InlineData(Serialize.FormatType.Xml)>
    Public Sub SerializeSavesAndLoadsInEachFormat(ByVal format As Serialize.FormatType)
        Dim file As String = IO.Path.GetTempFileName()
        Dim options As PrintOptions = Sample().PrintOptions
        Serialize.Save(file, format, options)
        Assert.True(options.Equals(DirectCast(Serialize.Load(file, format, GetType(PrintOptions)), PrintOptions)))
        Serialize.Save(file, format, New Foreign)
        Assert.ThrowsAny(Of Exception)(Function() Serialize.Load(file, format, GetType(PrintOptions)))
    End Sub

    ''' <summary>A type that neither the library nor the type asked for holds.</summary>
    <Serializable>
    Public Class Foreign
    End Class

    ''' <summary>
    ''' Setting the copy's left margin to 0 must leave the original at 50, so the Margins object
    ''' must not be shared between the two.
    ''' </summary>
    <Fact>
    Public Sub CloneIsDeep()
        Dim info As DocumentInformation = Sample()
        Dim copy As DocumentInformation = info.Clone()
        copy.PrintOptions.Margins.Left = 0
        Assert.Equal(50, info.PrintOptions.Margins.Left)
        Assert.Equal("Sales", copy.Name)
    End Sub

    ''' <summary>
    ''' Initialize adds the Sample entry; the test below expects it to run when the collection's
    ''' file does not exist yet.
    ''' </summary>
    Private Class SeededCollection
        Inherits ConfigInformationCollectionBase(Of DocumentInformation)

        Public Sub New(ByVal file As String)
            MyBase.New(file)
        End Sub

        Public Overrides Sub Initialize()
            Add(Sample())
        End Sub
    End Class

    <Fact>
    Public Sub CollectionInitializesSavesAndLoadsNamesOnce()
        ' File.Delete does not throw for a missing file, so each run starts without a file and the
        ' seeding path is taken.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "collection.bin")
        IO.File.Delete(file)
        Dim first As New SeededCollection(file)
        Assert.True(IO.File.Exists(file))
        Dim other As DocumentInformation = Sample()
        other.PrintOptions.Margins.Left = 0
        first.Add(other)
        first.Add(New DocumentInformation With {.Name = "Stock"})
        ' Removing a name that is not present is expected to do nothing rather than throw.
        first.Remove("Missing")
        first.Save()

        Dim loaded As New SeededCollection(file)
        ' Names are sorted here because the test does not rely on the stored order.
        Assert.Equal({"Sales", "Stock"}, loaded.Names.OrderBy(Function(n) n))
        Assert.Equal(50, loaded("Sales").PrintOptions.Margins.Left)
        loaded.Remove("Stock")
        Assert.Equal({"Sales"}, loaded.Names)
        ' The indexer is expected to give Nothing for a name the collection does not hold.
        Assert.Null(loaded("Stock"))
    End Sub

    ''' <summary>
    ''' 850 hundredths is 8.50 in, and 8.5 × 2.54 gives 21.59 cm. Text without a unit is read as
    ''' inches, so "0.5" becomes 50.
    ''' </summary>
    <Fact>
    Public Sub UnitTextsBothWays()
        Assert.Equal("8.50in", Converter.UnitDefaultToInch(850))
        Assert.Equal("21.59cm", Converter.UnitDefaultToCm(850))
        Assert.Equal(850, Converter.InchToUnitDefault("8.50in"))
        Assert.Equal(850, Converter.CmToUnitDefault("21.59cm"))
        Assert.Equal(50, Converter.InchToUnitDefault("0.5"))
    End Sub

    ''' <summary>
    ''' Twips divide by 14.4: 720 gives 50, 1440 gives 100, 144 gives 10, and 0 stays 0. The report
    ''' options have no printer, so the converter is expected to find the one with RawKind 5 and
    ''' write "PDF" into both objects.
    ''' </summary>
    <Fact>
    Public Sub ReportOptionsToDocumentFindPrinterAndPaperByRawKind()
        Dim cry As New Cry.PrintOptions With {.PaperSize = CType(5, CryShared.PaperSize), .PaperOrientation = CryShared.PaperOrientation.Landscape}
        cry.ApplyPageMargins(New CryShared.PageMargins(720, 1440, 144, 0))
        Dim options As New PrintOptions
        Converter.CryPrintOptionsToDocumentPrintOptions(cry, options)
        Assert.Equal("PDF", cry.PrinterName)
        Assert.Equal("PDF", options.PrinterName)
        Assert.Equal("US Legal", options.Papersize.PaperName)
        Assert.Equal(1400, options.Papersize.Height)
        Assert.True(options.Papersize.IsLandscape)
        Assert.True(New Margins With {.Left = 50, .Top = 100, .Right = 10, .Bottom = 0}.Equals(options.Margins))
    End Sub

    ''' <summary>
    ''' Hundredths times 14.4 give twips: 50 → 720, 60 → 864, 70 → 1008, 80 → 1152, in the
    ''' constructor's left, top, right, bottom order.
    ''' </summary>
    <Fact>
    Public Sub DocumentOptionsToReport()
        Dim cry As New Cry.PrintOptions
        Converter.DocumentPrintOptionsToCryPrintOptions(Sample().PrintOptions, cry)
        Assert.Equal("PDF", cry.PrinterName)
        Assert.Equal(5, CInt(cry.PaperSize))
        Assert.Equal(CryShared.PaperOrientation.Landscape, cry.PaperOrientation)
        Assert.Equal(New CryShared.PageMargins(720, 864, 1008, 1152), cry.PageMargins)
    End Sub

    ''' <summary>
    ''' A paper name the printer lacks converts to raw kind 0. A raw kind it lacks converts to a
    ''' paper of width 0.
    ''' </summary>
    <Fact>
    Public Sub PapersFoundByName()
        Dim legal As System.Drawing.Printing.PaperSize = Printing.Papersize("PDF", "US Legal")
        Assert.Equal(5, Converter.DrawingPapersizeToCryPapersize("PDF", legal))
        Assert.Equal(legal.Height, Converter.DocumentPapersizeToDrawingPapersize("PDF", Sample().PrintOptions.Papersize).Height)
        Assert.Equal(0, Converter.DrawingPapersizeToCryPapersize("PDF", New System.Drawing.Printing.PaperSize("Missing", 1, 1)))
        Assert.Equal(0, Converter.CryPapersizeToDrawingPapersize("PDF", 9999).Width)
    End Sub

    ''' <summary>
    ''' With only the PDF queue present, any raw kind, even 9999, resolves to that printer. An
    ''' unknown paper name falls back to A4 when looked up by printer, but to the array's first
    ''' element when looked up in a given array.
    ''' </summary>
    <Fact>
    Public Sub PrintingLookupsAndFallbacks()
        Assert.Contains("PDF", Printing.InstallPrinters)
        Assert.Equal("PDF", Printing.DefaultPrinterName())
        Dim papers As System.Drawing.Printing.PaperSize() = Printing.Papersizes("PDF")
        Assert.Contains(papers, Function(p) p.PaperName = "US Letter" AndAlso p.RawKind = 1)
        Assert.Equal("A4", Printing.Papersize("PDF", "Missing").PaperName)
        Assert.Same(papers(0), Printing.Papersize(papers, "Missing"))
        Assert.Equal("US Letter", Printing.Papersize(papers, "US Letter").PaperName)
        Assert.Equal("PDF", Printing.PrinterName(5))
        Assert.Equal("PDF", Printing.PrinterName(9999))
        Dim defaults As PrintOptions = PrintOptions.DefaultPrintOptions()
        Assert.Equal("PDF", defaults.PrinterName)
        Assert.Equal("A4", defaults.Papersize.PaperName)
    End Sub

End Class
