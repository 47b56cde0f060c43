' Stand-in for the Windows Forms Aero control library (VistaControls), which draws through
' Windows' desktop compositor and themes. Only the members that the program calls are here.

Namespace VistaControls.ThemeText

    ''' <summary>
    ''' A plain Label; SingleLine is held as given.
    ''' </summary>
    Public Class ThemedLabel
        Inherits Label

        Public Property SingleLine As Boolean
    End Class

End Namespace

Namespace VistaControls.Dwm

    Public Class DwmManager

        ''' <summary>
        ''' There is no compositor to turn the form's black key colour into glass, so the client
        ''' area is painted a plain light colour on which the labels' dark text reads.
        ''' </summary>
        Public Shared Sub EnableGlassSheet(ByVal form As Form)
            form.BackColor = Color.WhiteSmoke
        End Sub
    End Class

End Namespace
