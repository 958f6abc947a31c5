' Stand-in for the plug-in interfaces of the host program (gallera), which nothing serves:
' only the members that the plug-ins of this project implement.
Namespace [Interface]
    Public Interface IPlugin
        ReadOnly Property AskOnClose() As Boolean
        Sub about()
        ReadOnly Property aIcon() As String
        ReadOnly Property aForm() As String
        ReadOnly Property name() As String
        ReadOnly Property version() As String
        ReadOnly Property copyright() As String
        ReadOnly Property dll() As String
    End Interface
End Namespace

Namespace interface2
    ''' <summary>Add-ins handed in by the caller; nothing here calls a member of one.</summary>
    Public Interface IPlugin2
    End Interface
End Namespace
