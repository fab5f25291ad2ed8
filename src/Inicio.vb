''' <summary>
''' Runs a new frmPrincipal as the program's main window and returns only once that window closes.
''' </summary>
Module Inicio

    Public formPrincipal As frmPrincipal

    Sub Main()
        Application.Run(New frmPrincipal)
    End Sub

End Module
