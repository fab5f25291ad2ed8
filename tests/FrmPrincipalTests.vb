<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmPrincipal under Xvfb as the program joins it. The stand-in database is one in-memory
''' SQLite database that every ConexionNet shares, so a test that changes it rolls its changes back.
''' Under the test host, Application.StartupPath is the host's folder, where CrearArchivo writes.
''' </summary>
Public Class FrmPrincipalTests

    ''' <summary>
    ''' Folder where a send writes its log file. The tests delete it, or put a plain file in its
    ''' place, to check whether a log was written or to make writing it fail.
    ''' </summary>
    Private Shared ReadOnly Logs As String = Path.Combine(Application.StartupPath, "datos", "logs")
    ''' <summary>
    ''' Folder where the CarpetaCorreo setting, resolved against the program's folder, makes
    ''' SmtpClient drop each sent message as a .eml file.
    ''' </summary>
    Private Shared ReadOnly CarpetaCorreo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos", "correo")

    ''' <summary>
    ''' Shows the form and pumps messages so its load work, such as filling the grid and setting
    ''' focus, is done before any assertion. nombreBD is written into the private field only after
    ''' loading, so only later calls such as PantallaInicial or a send see it.
    ''' </summary>
    Private Shared Function Abrir(Optional nombreBD As String = Nothing) As frmPrincipal
        Dim f As New frmPrincipal()
        f.Show()
        Application.DoEvents()
        If nombreBD IsNot Nothing Then
            GetType(frmPrincipal).GetField("NombreBaseDatos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, nombreBD)
        End If
        Return f
    End Function

    ''' <summary>Runs sql, then accion, and rolls the database back.</summary>
    Private Shared Sub ConDatos(sql As String, accion As Action)
        ' Every ConexionNet shares one shared SQLite connection, so this BEGIN also covers
        ' whatever the form does inside accion. A statement that returns no rows just fills an
        ' empty table here.
        Dim conx As New ConexionNet(Nothing)
        conx.ConsultaBD_DataTableReader("BEGIN")
        Try
            conx.ConsultaBD_DataTableReader(sql)
            accion()
        Finally
            ' Runs in Finally so a failed assertion still restores the data for the next test,
            ' which matters because tests run one at a time on the same database.
            conx.ConsultaBD_DataTableReader("ROLLBACK")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a question and email, clicks cmdEnviar and returns the texts of the message boxes
    ''' that it showed, each closed by a timer (Mono's MessageBoxForm keeps its text in msgbox_text).
    ''' </summary>
    Private Shared Function Enviar(f As frmPrincipal, Optional email As String = "cliente@taller.example") As List(Of String)
        ' Empties the mail folder so Correo finds only this send's message, and so the rejection
        ' tests can check that no folder was created.
        If Directory.Exists(CarpetaCorreo) Then Directory.Delete(CarpetaCorreo, True)
        f.txtConsulta.Text = "No imprime"
        ' Button2 moves from the question to the email box, which happens only while a question is
        ' written.
        f.Button2.PerformClick()
        f.txtEmail.Text = email
        Dim textos As New List(Of String)
        ' A message box blocks PerformClick in its own modal loop, so this timer ticks inside that
        ' loop, records the box's text and closes it.
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each caja As Form In Application.OpenForms
                                       ' Any open form other than f is taken to be a message box.
                                       ' Exit For closes at most one box per tick.
                                       If caja IsNot f Then
                                           textos.Add(caja.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(caja))
                                           caja.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        f.cmdEnviar.PerformClick()
        ' If no box appeared, textos comes back empty.
        reloj.Dispose()
        Return textos
    End Function

    ''' <summary>The delivered message, with its base64 parts decoded.</summary>
    Private Shared Function Correo() As String
        ' Single throws when the folder holds no message or more than one, so a test fails if
        ' nothing was delivered.
        Dim eml As String = File.ReadAllText(Directory.GetFiles(CarpetaCorreo).Single())
        ' Splits the .eml at blank lines. Each chunk that parses as base64, line breaks included,
        ' is decoded as UTF-8, and the rest, such as header blocks, is kept as it is.
        Return String.Join(vbCrLf & vbCrLf, eml.Split({vbCrLf & vbCrLf}, StringSplitOptions.None).Select(
            Function(trozo)
                Try
                    Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(trozo))
                Catch ex As FormatException
                    Return trozo
                End Try
            End Function))
    End Function

    <Fact>
    Sub Inicio_MuestraTelefonosYDistribuidor()
        Dim f As frmPrincipal = Abrir()
        ' The shown form is published in formPrincipal, which
        ' Salir_CierraLaVentanaYTerminaElPrograma later expects to be cleared.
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
        ' The constructor with four arguments takes a connection and three values. The audit table
        ' named in Enviar_AuditoriaCeroSinFilas begins with the first two of these.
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
        ' Called again because the database name was set after loading had already filled the
        ' labels.
        f.PantallaInicial()
        Assert.Equal(distribuidor, f.Label40.Text)
        Assert.Equal(email, f.Label10.Text)
        f.Close()
    End Sub

    <Fact>
    Sub Continuar_PideEmailSoloConConsulta()
        Dim f As frmPrincipal = Abrir()
        ' With an empty question, the email panel stays hidden and focus stays on the question.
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
        ' Button3 types "a" and Button29 types "@" into whichever box has focus, and bt_ce clears
        ' only that box.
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
        ' Main blocks inside Application.Run, so the timer fires within its message loop and
        ' clicks cmd_Salir. Once Main returns, the window is disposed and formPrincipal is
        ' Nothing.
        Inicio.Main()
        Assert.True(abierta.IsDisposed)
        Assert.Null(formPrincipal)
    End Sub

    <Fact>
    Sub Enviar_EscribeElRegistroYEntregaElCorreo()
        Dim f As frmPrincipal = Abrir()
        Assert.Equal({"Hemos recibido su mensaje."}, Enviar(f))
        Assert.True(f.IsDisposed)
        Dim registro As String = "cliente@taller.example" & vbNewLine & "gestion" & vbNewLine & "No imprime" & vbNewLine
        Assert.Equal(registro, File.ReadAllText(Path.Combine(Logs, "cliente.txt")))
        Dim mensaje As String = Correo()
        Assert.Contains("To: info@ralveto.example" & vbCrLf, mensaje)
        Assert.Contains("Subject: Whatsapp por: gestion - Mostrador" & vbCrLf, mensaje)
        Assert.Contains("Correo: trafico@taller.example" & vbNewLine, mensaje)
        Assert.Contains("Tipo de Licencia: PruebaPro" & vbNewLine, mensaje)
        ' Built with ToShortDateString so the expected date follows the current culture, as the
        ' form's text does.
        Assert.Contains("Renovación: " & #6/30/2027#.ToShortDateString() & vbNewLine, mensaje)
        Assert.Contains("Auditoría: 12" & vbNewLine, mensaje)
        ' The attachment's body is the same text as the log file, and it follows the part's
        ' headers and a blank line.
        Assert.Contains("filename=cliente.txt" & vbCrLf & vbCrLf & registro, mensaje)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("cliente@taller")>
    Sub Enviar_RechazaEmailNoValido(email As String)
        ' Deleted first so the check below proves that a rejected address writes no log.
        If Directory.Exists(Logs) Then Directory.Delete(Logs, True)
        Dim f As frmPrincipal = Abrir()
        Assert.Empty(Enviar(f, email))
        Assert.True(f.lblEmailNoValido.Visible)
        Assert.False(Directory.Exists(Logs))
        Assert.False(Directory.Exists(CarpetaCorreo))
        f.Close()
    End Sub

    <Theory>
    <InlineData(8, "NoRenovar", "0")>
    <InlineData(6, "Desconocido", Nothing)>
    Sub Enviar_NombraLaLicencia(tipo As Integer, nombre As String, renovacion As String)
        ' Type 8 is named NoRenovar with renewal 0, and type 6 is Desconocido with the date kept.
        ' The message file stays on disk after the rollback, so Correo can still read it.
        ConDatos("UPDATE Parametros SET TipoLicencia = " & tipo, Sub() Enviar(Abrir()))
        Dim mensaje As String = Correo()
        Assert.Contains("Tipo de Licencia: " & nombre & vbNewLine, mensaje)
        Assert.Contains("Renovación: " & If(renovacion, #6/30/2027#.ToShortDateString()) & vbNewLine, mensaje)
    End Sub

    <Fact>
    Sub Enviar_EligeClientePorNombreExactoDeBaseDeDatos()
        Enviar(Abrir("geniadyaga"))
        Dim mensaje As String = Correo()
        Assert.Contains("To: info@gestoriadelta.example" & vbCrLf, mensaje)
        Assert.Contains("Cliente: Lanvizo" & vbNewLine, mensaje)
    End Sub

    <Fact>
    Sub Enviar_AuditoriaCeroSinFilas()
        ' With no audit rows for EmpresasEntidad, the count sent is 0 rather than the send
        ' failing.
        ConDatos("DELETE FROM WD01BFEBCabeceraAuditoria WHERE Tabla = 'EmpresasEntidad'", Sub() Enviar(Abrir()))
        Assert.Contains("Auditoría: 0" & vbNewLine, Correo())
    End Sub

    <Fact>
    Sub Enviar_AvisaSiNoPuedeCrearLaCarpetaDeRegistros()
        If Directory.Exists(Logs) Then Directory.Delete(Logs, True)
        ' A plain file at the log path makes creating that folder fail. The send must then show an
        ' error, deliver nothing and leave the form open with its question.
        File.WriteAllText(Logs, "")
        Try
            Dim f As frmPrincipal = Abrir()
            Assert.Equal({"Error al generar el correo."}, Enviar(f))
            Assert.False(Directory.Exists(CarpetaCorreo))
            Assert.False(f.IsDisposed)
            Assert.Equal("No imprime", f.txtConsulta.Text)
            f.Close()
        Finally
            ' Removes the file so later tests can create the log folder again.
            File.Delete(Logs)
        End Try
    End Sub

End Class
