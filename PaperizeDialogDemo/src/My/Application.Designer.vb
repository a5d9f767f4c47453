Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PaperizeDialogDemo.FormPapersizeDialogDemo
        End Sub

    End Class

End Namespace
