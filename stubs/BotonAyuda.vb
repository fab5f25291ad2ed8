' Stand-in for the maker's BotonAyuda control library, which can't be had here: a plain Button.
Namespace BotonAyuda

    Public Class BotonAyuda
        Inherits Button
    End Class

End Namespace
