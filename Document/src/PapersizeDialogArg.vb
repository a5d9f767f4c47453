''' <summary>
''' Holds one PrintOptions value and passes it to subscribers on demand: assigning the property
''' raises nothing, so callers must call Update afterwards to raise PrintOptionsChanged with the
''' options currently stored.
''' </summary>
Public Class PapersizeDialogArg

    Private gPrintOptions As PrintOptions

    Public Event PrintOptionsChanged(ByVal arg As PrintOptions)

    Public Sub Update()
        OnPrintOptionsChanged()
    End Sub

    Private Sub OnPrintOptionsChanged()
        RaiseEvent PrintOptionsChanged(gPrintOptions)
    End Sub

    Public Property PrintOptions() As PrintOptions
        Get
            Return gPrintOptions
        End Get
        Set(ByVal value As PrintOptions)
            gPrintOptions = value
        End Set
    End Property

End Class
