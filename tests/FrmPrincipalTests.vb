<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmPrincipal under Xvfb as the program joins it. The stand-in database is one in-memory
''' SQLite database that every ConexionNet shares.
''' </summary>
Public Class FrmPrincipalTests

    Private Shared Function Abrir(Optional nombreBD As String = Nothing) As frmPrincipal
        Dim f As New frmPrincipal()
        f.Show()
        Application.DoEvents()
        If nombreBD IsNot Nothing Then
            GetType(frmPrincipal).GetField("NombreBaseDatos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, nombreBD)
        End If
        Return f
    End Function

    <Fact>
    Sub Inicio_MuestraTelefonosYDistribuidor()
        Dim f As frmPrincipal = Abrir()
        Assert.Same(f, formPrincipal)
        Assert.Equal(9, f.gridTelefonos.Rows.Count)
        Assert.Equal("+34 555000101", f.gridTelefonos.Rows(0).Cells("Column1").Value)
        Assert.Equal("Autofinanciación | Instalaciones", f.gridTelefonos.Rows(8).Cells("Column2").Value)
        Assert.Equal("Ralveto SA", f.Label40.Text)
        Assert.Equal("info@ralveto.example", f.Label10.Text)
        Assert.True(f.txtConsulta.Focused)
        Assert.Equal(Color.LightYellow, f.Label2.BackColor)
        f.Close()
    End Sub

    <Fact>
    Sub OtroPrograma_AbreLaVentanaConSuConexion()
        Dim f As New frmPrincipal(Nothing, "WD01", "BFEB", "FS1322")
        f.Show()
        Assert.Same(f, formPrincipal)
        Assert.Equal(9, f.gridTelefonos.Rows.Count)
        Assert.Equal(12, f.ObtenerUltimoValorAuditoria())
        f.Close()
    End Sub

    <Theory>
    <InlineData("ADVERSA2024", "VALRADEX Consulting", "info@soltetra.example")>
    <InlineData("gestionALRINIX", "Gestoría Delta", "info@gestoriadelta.example")>
    <InlineData("adversa", "Ralveto SA", "info@ralveto.example")>
    Sub PantallaInicial_EligeDistribuidorPorBaseDeDatos(nombreBD As String, distribuidor As String, email As String)
        Dim f As frmPrincipal = Abrir(nombreBD)
        f.PantallaInicial()
        Assert.Equal(distribuidor, f.Label40.Text)
        Assert.Equal(email, f.Label10.Text)
        f.Close()
    End Sub

    <Fact>
    Sub Continuar_PideEmailSoloConConsulta()
        Dim f As frmPrincipal = Abrir()
        f.Button2.PerformClick()
        Assert.False(f.Panel3.Visible)
        Assert.True(f.txtConsulta.Focused)
        f.txtConsulta.Text = "No imprime"
        f.Button2.PerformClick()
        Assert.True(f.Panel3.Visible)
        Assert.True(f.txtEmail.Focused)
        Assert.Equal(Color.LightYellow, f.txtEmail.BackColor)
        Assert.Equal(Color.White, f.txtConsulta.BackColor)
        f.Close()
    End Sub

    <Fact>
    Sub Teclado_EscribeEnLaCajaConFocoYCeLaVacia()
        Dim f As frmPrincipal = Abrir()
        f.txtConsulta.Text = "No imprime"
        f.Button2.PerformClick()
        f.Button3.PerformClick()
        f.Button29.PerformClick()
        Assert.Equal("a@", f.txtEmail.Text)
        Assert.True(f.txtEmail.Focused)
        f.bt_ce.PerformClick()
        Assert.Equal("", f.txtEmail.Text)
        Assert.Equal("No imprime", f.txtConsulta.Text)
        f.Close()
    End Sub

    <Fact>
    Sub Salir_CierraLaVentanaYTerminaElPrograma()
        Dim abierta As frmPrincipal = Nothing
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   reloj.Stop()
                                   abierta = formPrincipal
                                   abierta.cmd_Salir.PerformClick()
                               End Sub
        reloj.Start()
        Inicio.Main()
        Assert.True(abierta.IsDisposed)
        Assert.Null(formPrincipal)
    End Sub

End Class
