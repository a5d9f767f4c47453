''' <summary>
''' A dialog form that puts a DocumentInformation into PropertyGrid1 for editing.
''' </summary>
Public Class FormDocumentInformation
    Public Sub SetDocumentInformation(ByVal value As DocumentInformation)
        Me.PropertyGrid1.SelectedObject = value
    End Sub
End Class
