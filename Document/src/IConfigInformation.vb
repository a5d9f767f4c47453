''' <summary>
''' Declares a read-write Name string that implementing types must expose.
''' </summary>
Public Interface IConfigInformation
    Property Name As String
End Interface
