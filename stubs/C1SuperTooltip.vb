' Stand-in for the third-party tooltip library: its label, drawn as a plain Label.
Namespace C1.Win.C1SuperTooltip

    Public Class C1SuperLabel
        Inherits Label
    End Class

End Namespace
