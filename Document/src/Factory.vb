Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Public Class Factory

    Public Event DocumentInformationChanged()

    Private gReportViewer As CrystalReportViewer
    Public Property cryReportViewer() As CrystalReportViewer
        Get
            Return gReportViewer
        End Get
        Set(ByVal value As CrystalReportViewer)
            gReportViewer = value
        End Set
    End Property

    ''' <summary>
    ''' One ReportDocument is reused; each Load replaces the report it holds.
    ''' </summary>
    Private gCryDocument As New ReportDocument
    Public ReadOnly Property CryDocument() As ReportDocument
        Get
            Return gCryDocument
        End Get
    End Property

    ''' <summary>
    ''' The current report; it stays Nothing until ChooseReportFile or LoadReport sets it, and the
    ''' dialog methods exit early while it is Nothing.
    ''' </summary>
    Private gDocumentInformation As DocumentInformation
    Private gOrigPrintOptions As PrintOptions
    ''' <summary>
    ''' Creating the collection reads or creates DocumentInformation.bin as soon as a Factory is
    ''' built.
    ''' </summary>
    Private gAllInformations As New ConfigInformationCollection


    Public Sub ChooseReportFile()
        Dim ReportFile As String = ""
        Using OpenDialog As New OpenFileDialog
            With OpenDialog
                .Title = "选择水晶报表"
                .Filter = "报表|*.rpt|所有文件|*.*"
                .Multiselect = False
                .ReadOnlyChecked = True
                If .ShowDialog = DialogResult.OK Then
                    ReportFile = .FileName
                End If
            End With
        End Using
        ' A cancelled dialog leaves the current report and settings untouched.
        If ReportFile = "" Then Exit Sub

        ' The report is loaded first so its own print settings can be copied into the new entry.
        gCryDocument.Load(ReportFile)

        gDocumentInformation = New DocumentInformation

        With gDocumentInformation
            .Name = IO.Path.GetFileNameWithoutExtension(ReportFile)
            .ReportFile = ReportFile
            Converter.CryPrintOptionsToDocumentPrintOptions(gCryDocument.PrintOptions, .PrintOptions)
        End With

        ' Remove before Add because Add ignores duplicate names; choosing another file with the
        ' same base name, e.g. Sales.rpt from a second folder, replaces the stored Sales entry.
        gAllInformations.Remove(gDocumentInformation.Name)
        gAllInformations.Add(gDocumentInformation)
        gAllInformations.Save()

        Me.SetViewerReportSource()
    End Sub

    Public ReadOnly Property Reports() As String()
        Get
            Return gAllInformations.Names
        End Get
    End Property

    Public Function LoadReport(ByVal ReportName As String) As Boolean
        ' An unknown name sets the current entry to Nothing and returns False, which also disables
        ' the dialog methods.
        gDocumentInformation = gAllInformations(ReportName)
        If gDocumentInformation Is Nothing Then Return False

        gCryDocument.Load(gDocumentInformation.ReportFile)
        ' The stored settings overwrite the settings saved in the report file.
        Converter.DocumentPrintOptionsToCryPrintOptions(gDocumentInformation.PrintOptions, gCryDocument.PrintOptions)
        Me.SetViewerReportSource()
        Return True
    End Function

    ''' <summary>
    ''' 设置报表到viewer控件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetViewerReportSource()
        ' Without a viewer the document is still loaded, just not shown.
        If gReportViewer IsNot Nothing Then
            gReportViewer.ReportSource = gCryDocument
            gReportViewer.RefreshReport()
        End If
    End Sub

    Public Sub ShowPapersizeDialog()
        Dim gPapersizeDialog As PapersizeDialog
        If gDocumentInformation Is Nothing Then Exit Sub
        ' The snapshot is taken before the dialog edits the live PrintOptions, so Cancel can
        ' restore it.
        gOrigPrintOptions = gDocumentInformation.PrintOptions.Clone
        Dim DialogArg As New PapersizeDialogArg
        With DialogArg
            .PrintOptions = gDocumentInformation.PrintOptions
            ' While the dialog is open, each PrintOptionsChanged goes to
            ' RecieveUpdatePrintOptions, which applies the change to the report at once.
            AddHandler .PrintOptionsChanged, AddressOf RecieveUpdatePrintOptions
            gPapersizeDialog = New PapersizeDialog
            gPapersizeDialog.SetArg(DialogArg)
            If gPapersizeDialog.ShowDialog() = DialogResult.OK Then
                ' OK writes every entry to the file, not just the current one.
                gAllInformations.Save()
            Else
                Me.RecieveUpdatePrintOptions(gOrigPrintOptions)
            End If
            ' Detached so the argument object no longer drives this Factory after the dialog
            ' closes.
            RemoveHandler .PrintOptionsChanged, AddressOf RecieveUpdatePrintOptions
        End With
        gPapersizeDialog.Dispose()
        gPapersizeDialog = Nothing
    End Sub

    Public Sub ShowPrintOptions()
        If gDocumentInformation Is Nothing Then Exit Sub
        ' The grid edits the live entry; nothing is saved here, so edits reach the file only on a
        ' later Save.
        Using InformationForm As New FormDocumentInformation()
            InformationForm.SetDocumentInformation(gDocumentInformation)
            InformationForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the entry's options object, then pushes it into the Crystal document and refreshes
    ''' the viewer, or the document when there is no viewer.
    ''' </summary>
    Private Sub RecieveUpdatePrintOptions(ByVal arg As PrintOptions)
        gDocumentInformation.PrintOptions = arg
        Converter.DocumentPrintOptionsToCryPrintOptions(gDocumentInformation.PrintOptions, gCryDocument.PrintOptions)
        If cryReportViewer IsNot Nothing Then
            cryReportViewer.RefreshReport()
        Else
            gCryDocument.Refresh()
        End If
    End Sub

End Class
