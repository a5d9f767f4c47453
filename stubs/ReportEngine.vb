' Stand-in for the report engine (namespaces CrystalDecisions.CrystalReports.Engine and
' CrystalDecisions.Shared), which needs Windows DLLs: only the members the project uses. It renders
' nothing; a report document keeps the file it loaded and the print options set on it.
Namespace CrystalDecisions.Shared

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>A paper's RawKind; 0 is the printer's default paper.</summary>
    Public Enum PaperSize
        DefaultPaperSize = 0
    End Enum

    ''' <summary>Four margins in twips (1/1440 inch).</summary>
    Public Structure PageMargins
        Public leftMargin As Integer
        Public topMargin As Integer
        Public rightMargin As Integer
        Public bottomMargin As Integer

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            leftMargin = left
            topMargin = top
            rightMargin = right
            bottomMargin = bottom
        End Sub
    End Structure

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument

        Public ReadOnly Property FileName As String = ""

        Public ReadOnly Property PrintOptions As New PrintOptions

        ''' <summary>A missing file throws; a loaded report holds no printer, the default paper and
        ''' orientation and zero margins.</summary>
        Public Sub Load(ByVal file As String)
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Report file not found", file)
            _FileName = file
            _PrintOptions = New PrintOptions
        End Sub

        ''' <summary>The engine reads the report's data again here; the stand-in holds none.</summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>Stands in for the engine's printing: one page per copy, on the printer, paper,
        ''' orientation and margins of PrintOptions, with the report's file name drawn inside the margins.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Using document As New System.Drawing.Printing.PrintDocument
                With document.DefaultPageSettings
                    If PrintOptions.PrinterName <> "" Then .PrinterSettings.PrinterName = PrintOptions.PrinterName
                    For Each paper As System.Drawing.Printing.PaperSize In .PrinterSettings.PaperSizes
                        If PrintOptions.PaperSize <> CrystalDecisions.Shared.PaperSize.DefaultPaperSize AndAlso paper.RawKind = PrintOptions.PaperSize Then
                            .PaperSize = paper
                            Exit For
                        End If
                    Next
                    If PrintOptions.PaperOrientation <> CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation Then .Landscape = (PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape)
                    With PrintOptions.PageMargins
                        document.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins( _
                            CInt(.leftMargin / 14.4), CInt(.rightMargin / 14.4), CInt(.topMargin / 14.4), CInt(.bottomMargin / 14.4))
                    End With
                End With
                Dim printed As Integer = 0
                AddHandler document.PrintPage, _
                    Sub(sender, e)
                        e.Graphics.DrawString(IO.Path.GetFileName(FileName), System.Drawing.SystemFonts.DefaultFont, System.Drawing.Brushes.Black, e.MarginBounds)
                        printed += 1
                        e.HasMorePages = printed < nCopies
                    End Sub
                document.Print()
            End Using
        End Sub

    End Class

    Public Class PrintOptions

        Public Property PrinterName As String = ""

        Public Property PaperOrientation As CrystalDecisions.Shared.PaperOrientation

        Public Property PaperSize As CrystalDecisions.Shared.PaperSize

        Public ReadOnly Property PageMargins As CrystalDecisions.Shared.PageMargins

        Public Sub ApplyPageMargins(ByVal margins As CrystalDecisions.Shared.PageMargins)
            _PageMargins = margins
        End Sub

    End Class

End Namespace
