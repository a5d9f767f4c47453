' Replacement for LzmTW.ApplicationBase.CustomPaper, which adds and deletes a printer's custom paper
' on Windows. Here the paper is written into or removed from the CUPS queue's PPD file
' (/etc/cups/ppd/<printer>.ppd), and System.Drawing.Printing is made to read the papers again.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace LzmTW.ApplicationBase

    Public Class CustomPaper

        Private Shared ReadOnly gKeywords As String() = {"PageSize", "PageRegion", "ImageableArea", "PaperDimension"}

        ''' <summary>Sizes and margins in centimetres. A custom paper of that name is replaced.</summary>
        Public Shared Sub AddCustomPaperSize(ByVal printerName As String, ByVal paperName As String, _
                                             ByVal width As Single, ByVal height As Single, _
                                             ByVal left As Single, ByVal top As Single, _
                                             ByVal right As Single, ByVal bottom As Single)
            Dim lines As New List(Of String)(RemovePaper(PpdFile(printerName), paperName))
            Dim w As String = Points(width), h As String = Points(height)
            Dim pageSize As String = String.Format("""<</PageSize[{0} {1}]/ImagingBBox null>>setpagedevice""", w, h)
            Dim values As String() = {pageSize, pageSize, _
                String.Format("""{0} {1} {2} {3}""", Points(left), Points(bottom), Points(width - right), Points(height - top)), _
                String.Format("""{0} {1}""", w, h)}
            For i As Integer = 0 To gKeywords.Length - 1
                Dim defaultLine As String = "*Default" & gKeywords(i) & ":"
                Dim at As Integer = lines.FindIndex(Function(line) line.StartsWith(defaultLine))
                lines.Insert(at + 1, String.Format("*{0} {1}/{2}: {3}", gKeywords(i), Keyword(paperName), paperName, values(i)))
            Next
            Save(printerName, lines)
        End Sub

        ''' <summary>Removes a paper that AddCustomPaperSize added; the printer's own papers stay.</summary>
        Public Shared Sub DeletePaperSize(ByVal printerName As String, ByVal paperName As String)
            Save(printerName, RemovePaper(PpdFile(printerName), paperName))
        End Sub

        Private Shared Function PpdFile(ByVal printerName As String) As String
            Return IO.Path.Combine("/etc/cups/ppd", printerName & ".ppd")
        End Function

        ''' <summary>A PPD option keyword holds no space, slash or colon; the prefix marks the papers added here.</summary>
        Private Shared Function Keyword(ByVal paperName As String) As String
            Return "CustomPaper_" & Regex.Replace(paperName, "[^A-Za-z0-9]", "_")
        End Function

        Private Shared Function Points(ByVal cm As Single) As String
            Return Math.Round(cm / 2.54 * 72, 2).ToString(CultureInfo.InvariantCulture)
        End Function

        Private Shared Function RemovePaper(ByVal file As String, ByVal paperName As String) As String()
            Dim entry As New Regex("^\*(" & String.Join("|", gKeywords) & ") " & Regex.Escape(Keyword(paperName)) & "/")
            Return Array.FindAll(IO.File.ReadAllLines(file), Function(line) Not entry.IsMatch(line))
        End Function

        Private Shared Sub Save(ByVal printerName As String, ByVal lines As IEnumerable(Of String))
            IO.File.WriteAllLines(PpdFile(printerName), lines)
            ' Mono keeps a printer's papers until the list of printers is read again.
            Dim printers As Object = System.Drawing.Printing.PrinterSettings.InstalledPrinters
        End Sub

    End Class

End Namespace
