Imports System.ComponentModel
Imports System.Drawing.Printing

<Serializable(), AttributeUsage(AttributeTargets.All)> _
Public Class PrintOptions
    ''' <summary>
    ''' Starts empty; the setter never stores an empty name.
    ''' </summary>
    Private gPrinterName As String = ""
    ''' <summary>
    ''' 打印机
    ''' </summary>
    ''' <remarks></remarks>
    <Category("打印设置")> _
    <Description("打印机")> _
    Public Property PrinterName() As String
        Get
            Return gPrinterName
        End Get
        Set(ByVal Value As String)
            ' An empty name is replaced by the default printer's name. For example, setting "" on
            ' a machine whose default printer is P stores P; each such call builds fresh
            ' PageSettings.
            If Value = "" Then
                Value = PrintOptions.DefaultPrintOptions.PrinterName
            End If
            ' Assignment happens only on a change, so setting the same name leaves the field as it
            ' is.
            If gPrinterName.Equals(Value) = False Then
                gPrinterName = Value
            End If
        End Set
    End Property

    Private gPapersize As New Papersize
    <Category("打印设置")> _
    <Description("纸张")> _
    Public Property Papersize() As Papersize
        Get
            Return gPapersize
        End Get
        Set(ByVal Value As Papersize)
            ' If the incoming size matches the current one in these five fields, the current
            ' object is kept and the caller's instance is not adopted; Value must not be Nothing.
            If gPapersize.PaperName = Value.PaperName AndAlso gPapersize.Height = Value.Height AndAlso gPapersize.IsLandscape = Value.IsLandscape AndAlso gPapersize.Width = Value.Width AndAlso gPapersize.RawKind = Value.RawKind Then Exit Property
            gPapersize = Value
        End Set
    End Property

    Private gMargins As New Margins
    <Category("打印设置")> _
    <Description("打印边距")> _
    Public Property Margins() As Margins
        Get
            Return gMargins
        End Get
        Set(ByVal Value As Margins)
            ' Only adopts the new object when an edge differs; equal margins keep the existing
            ' instance.
            If gMargins.Left <> Value.Left OrElse gMargins.Top <> Value.Top OrElse gMargins.Right <> Value.Right OrElse gMargins.Bottom <> Value.Bottom Then
                gMargins = Value
            End If
        End Set
    End Property

    Public Function Clone() As PrintOptions
        Return CType(Serialize.Clone(Me), PrintOptions)
    End Function


    Public Sub New()

    End Sub

    ''' <summary>
    ''' 缺省打印设置
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DefaultPrintOptions() As PrintOptions
        ' A default PageSettings reflects the system default printer.
        Dim pps As New PageSettings

        Dim gPrintOptions As New PrintOptions

        With pps.PrinterSettings.DefaultPageSettings
            ' Writes the field directly, skipping the setter's empty-name substitution.
            gPrintOptions.gPrinterName = .PrinterSettings.PrinterName

            gPrintOptions.Papersize.PaperName = .PaperSize.PaperName
            gPrintOptions.Papersize.RawKind = .PaperSize.RawKind
            gPrintOptions.Papersize.Height = .PaperSize.Height
            gPrintOptions.Papersize.Width = .PaperSize.Width
            ' Marks the size as custom only when the printer reports PaperKind.Custom.
            gPrintOptions.Papersize.IsCustom = (.PaperSize.Kind = PaperKind.Custom)
            gPrintOptions.Papersize.IsLandscape = .Landscape

            gPrintOptions.Margins.Bottom = .Margins.Bottom
            gPrintOptions.Margins.Left = .Margins.Left
            gPrintOptions.Margins.Right = .Margins.Right
            gPrintOptions.Margins.Top = .Margins.Top
        End With

        Return gPrintOptions
    End Function

    ''' <summary>
    ''' Printer names are compared first, then the size and margin objects through their own Equals
    ''' overloads; Value must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal Value As PrintOptions) As Boolean
        If PrinterName <> Value.PrinterName Then Return False
        If Not Papersize.Equals(Value.Papersize) Then Return False
        If Not Margins.Equals(Value.Margins) Then Return False
        Return True
    End Function

End Class
