Imports System.ComponentModel
''' <summary>
''' Serializable so it can be saved inside PrintOptions and copied by Clone.
''' </summary>
<Serializable(), AttributeUsage(AttributeTargets.All)> _
Public Class Papersize

    Private gPaperName As String
    <Category("纸张格式")> _
    <Description("名称")> _
    Public Property PaperName() As String
        Get
            Return gPaperName
        End Get
        Set(ByVal Value As String)
            gPaperName = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the printer paper's RawKind number; DefaultPrintOptions copies it from the default
    ''' page settings.
    ''' </summary>
    Private gRawKind As Integer
    <Category("纸张格式")> _
    <Description("RawKind值")> _
    Public Property RawKind() As Integer
        Get
            Return gRawKind
        End Get
        Set(ByVal Value As Integer)
            gRawKind = Value
        End Set
    End Property

    ''' <summary>
    ''' When filled by DefaultPrintOptions, Width and Height come from
    ''' System.Drawing.Printing.PaperSize, which measures in hundredths of an inch.
    ''' </summary>
    Private gWidth As Integer
    <Category("纸张格式")> _
    <Description("宽度")> _
    Public Property Width() As Integer
        Get
            Return gWidth
        End Get
        Set(ByVal Value As Integer)
            gWidth = Value
        End Set
    End Property


    Private gHeight As Integer
    <Category("纸张格式")> _
    <Description("高度")> _
    Public Property Height() As Integer
        Get
            Return gHeight
        End Get
        Set(ByVal Value As Integer)
            gHeight = Value
        End Set
    End Property

    Private gIsLandscape As Boolean
    <Category("纸张格式")> _
    <Description("横向")> _
    Public Property IsLandscape() As Boolean
        Get
            Return gIsLandscape
        End Get
        Set(ByVal Value As Boolean)
            gIsLandscape = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so a new Papersize counts as custom until something sets it;
    ''' DefaultPrintOptions sets it from whether the paper kind is PaperKind.Custom.
    ''' </summary>
    Private gIsCustom As Boolean = True
    <Category("纸张格式")> _
    <Description("自定义")> _
    Public Property IsCustom() As Boolean
        Get
            Return gIsCustom
        End Get
        Set(ByVal Value As Boolean)
            gIsCustom = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses Serialize.Clone, so all fields must stay serializable.
    ''' </summary>
    Public Function Clone() As Papersize
        Return CType(Serialize.Clone(Me), Papersize)
    End Function

    ''' <summary>
    ''' Compares name, RawKind, orientation, width and height; IsCustom plays no part, so two sizes
    ''' differing only in IsCustom are equal. Value must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal Value As Papersize) As Boolean
        With Me
            If .PaperName <> Value.PaperName Then Return False
            If .RawKind <> Value.RawKind Then Return False
            If .IsLandscape <> Value.IsLandscape Then Return False
            If .Width <> Value.Width Then Return False
            If .Height <> Value.Height Then Return False
            Return True
        End With
    End Function


End Class
