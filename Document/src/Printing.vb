' Wraps System.Drawing.Printing queries about installed printers and their paper lists, and
' forwards adding or deleting custom papers to LzmTW.ApplicationBase.CustomPaper. The class can't
' be instantiated. Its shared constructor snapshots the installed printer names on first use, and
' InstallPrinters and PrinterName read that snapshot, so printers added later are not seen. Paper
' lookups fall back to a default paper when no name matches, and PrinterName falls back to the
' default printer.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing

Public Class Printing

    Public Shared ReadOnly Property InstallPrinters() As String()
        Get
            Return gPrinters
        End Get
    End Property
    ''' <summary>
    ''' Starts as an empty array (bounds 0 to -1) until the shared constructor fills it.
    ''' </summary>
    Private Shared gPrinters(0 To -1) As String  '已安裝印表機

    Private Sub New()
    End Sub

    Shared Sub New()
        ' Copies the installed printer names once; every caller then shares this array.
        ReDim gPrinters(0 To (PrinterSettings.InstalledPrinters.Count - 1))
        DirectCast(PrinterSettings.InstalledPrinters, ICollection).CopyTo(gPrinters, 0)
    End Sub

    ''' <summary>
    ''' A new PrinterSettings targets the system default printer, so the name it reports is the
    ''' default printer's.
    ''' </summary>
    Public Shared Function DefaultPrinterName() As String
        Dim prts As New PrinterSettings
        DefaultPrinterName = prts.DefaultPageSettings.PrinterSettings.PrinterName
    End Function
    Public Shared Function DefaultPapersize(ByVal PrinterName As String) As System.Drawing.Printing.PaperSize
        Dim prts As New PrinterSettings
        prts.PrinterName = PrinterName
        DefaultPapersize = prts.DefaultPageSettings.PaperSize
    End Function
    Public Shared Function Papersize(ByVal Papersizes() As System.Drawing.Printing.PaperSize, _
                                        ByVal PaperName As String) As System.Drawing.Printing.PaperSize
        ' Falls back to the first element, so an empty array throws IndexOutOfRangeException.
        Papersize = Papersizes(0)
        For Each pps As System.Drawing.Printing.PaperSize In Papersizes
            If pps.PaperName = PaperName Then
                Papersize = pps
                Exit For
            End If
        Next
    End Function

    Public Shared Function Papersize(ByVal PrinterName As String, _
                                        ByVal PaperName As String) As System.Drawing.Printing.PaperSize
        ' Falls back to the printer's default paper when no paper has that name.
        Papersize = DefaultPapersize(PrinterName)
        For Each pps As System.Drawing.Printing.PaperSize In Papersizes(PrinterName)
            If pps.PaperName = PaperName Then
                Papersize = pps
                Exit For
            End If
        Next
    End Function

    Public Shared Function PrinterName(ByVal RawKind As Int32) As String
        Dim gPrt As String = DefaultPrinterName()
        ' Exit For leaves only the inner loop, so the scan goes on through every printer. The last
        ' installed printer that offers RawKind is returned, or the default printer if none does.
        For Each Prt As String In InstallPrinters
            For Each pps As System.Drawing.Printing.PaperSize In Papersizes(Prt)
                If pps.RawKind = RawKind Then
                    gPrt = Prt
                    Exit For
                End If
            Next
        Next
        Return gPrt
    End Function

    ''' <summary>
    ''' Assigning to the function name builds the return array, sized from the printer's PaperSizes
    ''' count and filled by CopyTo.
    ''' </summary>
    Public Shared Function Papersizes(ByVal PrinterName As String) As System.Drawing.Printing.PaperSize()
        Dim pps As New PageSettings
        pps.PrinterSettings.PrinterName = PrinterName
        ReDim Papersizes(0 To pps.PrinterSettings.PaperSizes.Count - 1)
        DirectCast(pps.PrinterSettings.PaperSizes, ICollection).CopyTo(Papersizes, 0)
    End Function

    Public Shared Sub DeleteCustomPapersize(ByVal PrinterName As String, _
                                            ByVal PaperName As String)
        LzmTW.ApplicationBase.CustomPaper.DeletePaperSize(PrinterName, PaperName)
        ' Blocks the calling thread for two seconds before returning, as AddCustomPapersize does
        ' too.
        System.Threading.Thread.Sleep(2000)
    End Sub

    Public Shared Sub AddCustomPapersize(ByVal PrinterName As String, _
                                        ByVal PaperName As String, _
                                        ByVal WidthCm As Single, _
                                        ByVal HeightCm As Single)

        LzmTW.ApplicationBase.CustomPaper.AddCustomPaperSize(PrinterName, PaperName, WidthCm, HeightCm, 0, 0, 0, 0)
        System.Threading.Thread.Sleep(2000)
    End Sub
End Class
