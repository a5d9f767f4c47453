Imports Document

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Helpers of the tests: modal dialogs answered from a timer, report files, the saved collection.</summary>
Module Modal

    ''' <summary>Runs action; the first form it opens is handed to answer from a timer of the dialog's message loop.</summary>
    Public Sub Answer(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   Dim opened As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not before.Contains(f))
                                   If opened Is Nothing Then Return
                                   timer.Stop()
                                   answer(opened)
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    Public Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>Types the file name into Mono's file dialog and opens it, or cancels with Nothing.</summary>
    Public Sub ChooseFile(ByVal dialog As Form, ByVal file As String)
        If file Is Nothing Then
            Descendants(dialog).OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
            Return
        End If
        Descendants(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        Descendants(dialog).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>A report file: the stand-in engine reads no content.</summary>
    Public Function ReportFile(ByVal name As String) As String
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".rpt")
        IO.File.WriteAllText(file, name)
        Return file
    End Function

    ''' <summary>The collection's file, named as the collection names it, removed so that a test starts with none.</summary>
    Public Function NewCollectionFile() As String
        Dim file As String = AppDomain.CurrentDomain.BaseDirectory & "DocumentInformation.bin"
        IO.File.Delete(file)
        Return file
    End Function

    ''' <summary>A new collection file holding these reports.</summary>
    Public Function SaveReports(ByVal ParamArray names As String()) As ConfigInformationCollection
        NewCollectionFile()
        Dim saved As New ConfigInformationCollection
        For Each name As String In names
            saved.Add(New DocumentInformation With {.Name = name, .ReportFile = ReportFile(name)})
        Next
        saved.Save()
        Return saved
    End Function

End Module
