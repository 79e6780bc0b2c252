' Defines a named plugin that turns one input string into output.
Namespace Plugin
Public Interface IPlugin
    ReadOnly Property Name() As String
    Function Run(ByVal str As String) As String
End Interface
End Namespace
