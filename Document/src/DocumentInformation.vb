Imports System.ComponentModel
''' <summary>
''' Serializable so it can be written to the binary file by the collection's Save and copied by
''' Clone.
''' </summary>
<Serializable(), AttributeUsage(AttributeTargets.All)> _
Public Class DocumentInformation
    Implements IConfigInformation

    Private gReportName As String

    <Category("报表配置")> _
    <Description("名称")> _
    Public Property Name() As String Implements IConfigInformation.Name
        Get
            Return gReportName
        End Get
        Set(ByVal value As String)
            gReportName = value
        End Set
    End Property

    Private gReportFile As String
    <Category("报表配置")> _
    <Description("文件")> _
    Public Property ReportFile() As String
        Get
            Return gReportFile
        End Get
        Set(ByVal Value As String)
            gReportFile = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts as a fresh PrintOptions, so the property is not Nothing unless a caller sets it so.
    ''' </summary>
    Private gPrintOptions As New PrintOptions
    <Category("报表配置")> _
    <Description("打印设置")> _
    Public Property PrintOptions() As PrintOptions
        Get
            Return gPrintOptions
        End Get
        Set(ByVal Value As PrintOptions)
            gPrintOptions = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies through Serialize.Clone, so the class and its members must stay serializable.
    ''' </summary>
    Public Function Clone() As DocumentInformation
        Return CType(Serialize.Clone(Me), DocumentInformation)
    End Function

End Class
