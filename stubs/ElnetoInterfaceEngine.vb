' Stand-in for the host's interface library: the contract through which the add-in's options
' dialog drives a module's property page.
Namespace ElnetoInterfaceEngine

    ''' <summary>
    ''' What the host calls on a property page.
    ''' </summary>
    Public Interface IModulePropAPI
        Sub SetHost(ByRef theHost As Object)
        ReadOnly Property Dirty() As Boolean
        WriteOnly Property Enabled() As Boolean
        Sub Apply()
        Sub LoadValues()
        Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String
    End Interface

End Namespace
