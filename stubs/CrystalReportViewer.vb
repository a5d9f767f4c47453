' Stand-in for the report viewer control (CrystalDecisions.Windows.Forms), which needs Windows DLLs.
' It renders nothing: after RefreshReport it shows the report's file and the print options its
' report document holds.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.Label

        Private gZoomLevel As Integer = 100

        Public Property ActiveViewIndex As Integer

        Public Property SelectionFormula As String = ""

        Public Property ViewTimeSelectionFormula As String = ""

        Public Property ReportSource As Object

        Public Sub RefreshReport()
            Dim report As ReportDocument = TryCast(ReportSource, ReportDocument)
            If report Is Nothing Then
                Text = ""
                Return
            End If
            With report.PrintOptions
                Text = String.Join(Environment.NewLine, New String() { _
                    "Report: " & report.FileName, _
                    "Printer: " & .PrinterName, _
                    "Paper size: " & CInt(.PaperSize), _
                    "Orientation: " & .PaperOrientation.ToString(), _
                    String.Format("Margins (twips): left {0}, top {1}, right {2}, bottom {3}", _
                        .PageMargins.leftMargin, .PageMargins.topMargin, .PageMargins.rightMargin, .PageMargins.bottomMargin), _
                    "Zoom: " & gZoomLevel})
            End With
        End Sub

        ''' <summary>
        ''' This stub stores the level and prints it as given; in the real viewer, 1 fits the page
        ''' width and 2 the whole page.
        ''' </summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            gZoomLevel = zoomLevel
            RefreshReport()
        End Sub

    End Class

End Namespace
