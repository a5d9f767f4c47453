' Converts print settings between the document's own PrintOptions, Papersize and Margins types,
' System.Drawing.Printing types and Crystal Reports print options. Paper sizes pass between
' Crystal and the document as raw kinds, resolved against the paper list that Printing reports for
' a named printer. Margins go through System.Drawing Margins and PrintingConverter. The two
' PrintOptions methods compose the smaller converters for a full round trip, and the unit helpers
' treat the default unit as a hundredth of an inch.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class Converter

    Public Shared Sub DocumentPrintOptionsToCryPrintOptions( _
        ByVal printOptions As PrintOptions, _
        ByVal cryPrintOptions As CrystalDecisions.CrystalReports.Engine.PrintOptions)
        ' Any exception from the assignments below is caught and dropped. Properties set before
        ' the failing one stay applied, and the caller is not told.
        Try
            With cryPrintOptions
                .PrinterName = printOptions.PrinterName
                If printOptions.Papersize.IsLandscape Then
                    .PaperOrientation = PaperOrientation.Landscape
                Else
                    .PaperOrientation = PaperOrientation.Portrait
                End If
                ' The document paper's RawKind is passed straight through as the Crystal PaperSize
                ' value, so the enum member chosen is the one whose numeric value equals that
                ' RawKind.
                .PaperSize = CType(DocumentPapersizeToCryPapersize(printOptions.Papersize), CrystalDecisions.Shared.PaperSize)
                .ApplyPageMargins(DocumentMarginsToCryMargins(printOptions.Margins))
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub CryPrintOptionsToDocumentPrintOptions( _
        ByVal cryPrintOptions As CrystalDecisions.CrystalReports.Engine.PrintOptions, _
        ByVal printOptions As PrintOptions)
        ' With no printer named, Printing.PrinterName picks one from the report's paper kind. It
        ' is written back into cryPrintOptions so that both objects name the same printer.
        If cryPrintOptions.PrinterName = "" Then
            cryPrintOptions.PrinterName = Printing.PrinterName(CInt(cryPrintOptions.PaperSize))
        End If
        With printOptions
            .PrinterName = cryPrintOptions.PrinterName
            ' The paper is looked up in that printer's own list, so the printer name must be set
            ' first. If the kind isn't found, the result is built from an empty PaperSize.
            .Papersize = CryPapersizeToDocumentPapersize(.PrinterName, CInt(cryPrintOptions.PaperSize))
            ' Orientation is applied after Papersize is replaced, because the line above installs
            ' a new object and would discard any earlier value.
            .Papersize.IsLandscape = (cryPrintOptions.PaperOrientation = PaperOrientation.Landscape)
            .Margins = CryMarginsToDocumentMargins(cryPrintOptions.PageMargins)
        End With
    End Sub


    ''' <summary>
    ''' Returns the first paper in the printer's list whose RawKind equals cryPapersize, or a
    ''' default-constructed PaperSize when none matches.
    ''' </summary>
    Public Shared Function CryPapersizeToDrawingPapersize( _
                                ByVal PrinterName As String, _
                                ByVal cryPapersize As Int32) As System.Drawing.Printing.PaperSize
        Dim gPaperSize As New System.Drawing.Printing.PaperSize
        For Each pps As System.Drawing.Printing.PaperSize In Printing.Papersizes(PrinterName)
            If pps.RawKind = cryPapersize Then
                gPaperSize = pps
                Exit For
            End If
        Next
        Return gPaperSize
    End Function

    Public Shared Function CryPapersizeToDocumentPapersize( _
                            ByVal PrinterName As String, _
                            ByVal cryPapersize As Int32) _
                            As Papersize
        Return DrawingPapersizeToDocumentPapersize(CryPapersizeToDrawingPapersize(PrinterName, cryPapersize))
    End Function

    ''' <summary>
    ''' Matches by PaperName, not by dimensions, and returns that paper's RawKind. Returns 0 when
    ''' the printer has no paper of that name.
    ''' </summary>
    Public Shared Function DrawingPapersizeToCryPapersize( _
                            ByVal PrinterName As String, _
                            ByVal Papersize As System.Drawing.Printing.PaperSize) As Int32
        Dim cryPapersize As Int32 = 0
        For Each pps As System.Drawing.Printing.PaperSize In Printing.Papersizes(PrinterName)
            If pps.PaperName = Papersize.PaperName Then
                cryPapersize = pps.RawKind
                Exit For
            End If
        Next
        Return cryPapersize
    End Function

    ''' <summary>
    ''' Copies the name, kind and dimensions. IsCustom is true only when Kind is PaperKind.Custom.
    ''' </summary>
    Public Shared Function DrawingPapersizeToDocumentPapersize(ByVal papersize As System.Drawing.Printing.PaperSize) As Papersize
        Dim gPapersize As New Papersize
        With gPapersize
            .PaperName = papersize.PaperName
            .RawKind = papersize.RawKind
            .Height = papersize.Height
            .Width = papersize.Width
            .IsCustom = (papersize.Kind = PaperKind.Custom)
        End With
        Return gPapersize
    End Function

    ''' <summary>
    ''' There is no Exit For, so the last paper of that name wins if the printer lists it twice.
    ''' With no match, an empty PaperSize is returned.
    ''' </summary>
    Public Shared Function DocumentPapersizeToDrawingPapersize( _
                            ByVal PrinterName As String, _
                            ByVal papersize As Papersize) _
                            As System.Drawing.Printing.PaperSize
        Dim gPapersize As New System.Drawing.Printing.PaperSize
        For Each pps As System.Drawing.Printing.PaperSize In Printing.Papersizes(PrinterName)
            If pps.PaperName = papersize.PaperName Then gPapersize = pps
        Next
        Return gPapersize
    End Function

    ''' <summary>
    ''' Needs no printer, because the document Papersize already holds the raw kind.
    ''' </summary>
    Public Shared Function DocumentPapersizeToCryPapersize(ByVal papersize As Papersize) As Int32
        Return papersize.RawKind
    End Function

    Public Shared Function DrawingMarginsToDocumentMargins( _
                                ByVal margins As System.Drawing.Printing.Margins) As Margins

        Dim gMargins As New Margins
        With gMargins
            .Bottom = margins.Bottom
            .Left = margins.Left
            .Right = margins.Right
            .Top = margins.Top
        End With
        Return gMargins
    End Function

    ''' <summary>
    ''' PrintingConverter turns the Crystal PageMargins into System.Drawing Margins, and the four
    ''' sides are then copied one by one.
    ''' </summary>
    Public Shared Function CryMarginsToDocumentMargins( _
                                ByVal margins As PageMargins) _
                                            As Margins
        Dim gMargins As New Margins
        Dim mns As System.Drawing.Printing.Margins
        mns = PrintingConverter.PageMarginsToMargins(margins)
        With gMargins
            .Bottom = mns.Bottom
            .Left = mns.Left
            .Right = mns.Right
            .Top = mns.Top
        End With
        Return gMargins
    End Function

    ''' <summary>
    ''' Reverses CryMarginsToDocumentMargins: the four sides are loaded into System.Drawing Margins,
    ''' which PrintingConverter then turns into PageMargins.
    ''' </summary>
    Public Shared Function DocumentMarginsToCryMargins( _
                                ByVal margins As Margins) As PageMargins
        Dim mns As New System.Drawing.Printing.Margins
        With mns
            .Bottom = margins.Bottom
            .Left = margins.Left
            .Right = margins.Right
            .Top = margins.Top
        End With
        Return PrintingConverter.MarginsToPageMargins(mns)
    End Function

    ''' <summary>
    ''' Divides by 100 and formats to two decimals, so 250 gives "2.50in".
    ''' </summary>
    Public Shared Function UnitDefaultToInch(ByVal Value As Int32) As String
        Return (Value / 100).ToString("0.00in")
    End Function
    ''' <summary>
    ''' Computes 100 * 2.54 / 100 = 2.54, shown as "2.54cm"; results are rounded to two places.
    ''' </summary>
    Public Shared Function UnitDefaultToCm(ByVal Value As Int32) As String
        Return Math.Round((Value * 2.54) / 100, 2).ToString("0.00cm")
    End Function
    ''' <summary>
    ''' Removes every "in" and parses the rest with CDbl, which follows the current culture and
    ''' throws on text it can't read. "1.5in" gives 150, and CInt rounds halves to even, so 12.5
    ''' becomes 12.
    ''' </summary>
    Public Shared Function InchToUnitDefault(ByVal Value As String) As Int32
        If Value.EndsWith("in") Then
            Value = Value.Replace("in", "")
        End If
        Return CInt(CDbl(Value) * 100)
    End Function
    ''' <summary>
    ''' "2.54cm" gives 2.54 * 100 / 2.54 = 100, while "1cm" gives 39.37, which rounds to 39.
    ''' </summary>
    Public Shared Function CmToUnitDefault(ByVal Value As String) As Int32
        If Value.EndsWith("cm") Then
            Value = Value.Replace("cm", "")
        End If
        Return CInt((CDbl(Value) * 100) / 2.54)
    End Function

End Class
