' Stand-in for the host program: the interface that the host calls on each plug-in class.
Public Interface IPlugin
    Function MainSub() As Integer
    Function Name() As String
    Function Description() As String
End Interface
