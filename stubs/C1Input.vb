' Stand-in for the third-party input controls library: its button, drawn as a plain Button.
Namespace C1.Win.C1Input

    Public Enum VisualStyle
        Office2007Blue
    End Enum

    Public Class C1Button
        Inherits Button

        Public Property VisualStyleBaseStyle As VisualStyle
    End Class

End Namespace
