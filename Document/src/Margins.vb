Imports System.ComponentModel
''' <summary>
''' Serializable so it can travel inside PrintOptions to the binary file and through Clone.
''' </summary>
<Serializable(), AttributeUsage(AttributeTargets.All)> _
Public Class Margins

    ''' <summary>
    ''' When filled by DefaultPrintOptions, all four values come from System.Drawing.Printing
    ''' margins, which are in hundredths of an inch.
    ''' </summary>
    Private gBottom As Integer
    <Category("打印边距")> _
    <Description("底端")> _
    Public Property Bottom() As Integer
        Get
            Return gBottom
        End Get
        Set(ByVal Value As Integer)
            gBottom = Value
        End Set
    End Property


    Private gLeft As Integer
    <Category("纸张格式")> _
    <Description("左")> _
    Public Property Left() As Integer
        Get
            Return gLeft
        End Get
        Set(ByVal Value As Integer)
            gLeft = Value
        End Set
    End Property

    Private gRight As Integer
    <Category("纸张格式")> _
    <Description("右")> _
    Public Property Right() As Integer
        Get
            Return gRight
        End Get
        Set(ByVal Value As Integer)
            gRight = Value
        End Set
    End Property

    Private gTop As Integer
    <Category("纸张格式")> _
    <Description("顶端")> _
    Public Property Top() As Integer
        Get
            Return gTop
        End Get
        Set(ByVal Value As Integer)
            gTop = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses Serialize.Clone, so every field must stay serializable.
    ''' </summary>
    Public Function Clone() As Margins
        Return CType(Serialize.Clone(Me), Margins)
    End Function

    ''' <summary>
    ''' Compares the four edges one at a time and stops at the first difference; Value must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal Value As Margins) As Boolean
        With Me
            If .Bottom <> Value.Bottom Then Return False
            If .Left <> Value.Left Then Return False
            If .Right <> Value.Right Then Return False
            If .Top <> Value.Top Then Return False
            Return True
        End With
    End Function

End Class
