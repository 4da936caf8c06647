' Stand-in for ComponentOne's C1.Win.C1SuperTooltip label, which no registry serves: a plain WinForms
' Label.
Namespace C1.Win.C1SuperTooltip

    Public Class C1SuperLabel
        Inherits Label
    End Class

End Namespace
