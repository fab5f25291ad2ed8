' A Windows form where a user writes a support query and sends it, along with account and
' installation details, by mail. The user types the query, a phone number and an email address,
' either directly or with on-screen keys. Button2 moves on to the contact panel, and cmdEnviar
' validates the address. It then writes a small text file under datos\logs, gathers user, licence,
' region, version and audit data from the database, and hands everything to
' ServicioCorreos.EnviarCorreo. Both constructors set up the shared connection, the _disco/_proc
' table prefix and NombreBaseDatos before lanzarPrincipal builds the controls. NombreBaseDatos
' decides which contact labels are shown.
Imports UtilidadesNet

Imports System.IO
Imports System.IO.File
Imports System.Text
Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Data.OleDb




Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


#Region "Instanciacion"

    ''' <summary>
    ''' The same connection is shared by conx, Color, Red and con_asist.
    ''' </summary>
    Dim cn As OleDbConnection
    Dim conx As UtilidadesNet.ConexionNet

    ''' <summary>
    ''' _disco and _proc are joined as the prefix of the ProgramasGestion and CabeceraAuditoria
    ''' table names and of _baseInformes.
    ''' </summary>
    Dim _disco As String
    Dim _proc As String
    Dim Red As RedimensionarNet
    Dim _idiomaTraducido As String

    Dim _baseInformes As String
    Dim NombreBaseDatos As String

    ''' <summary>
    ''' Set only by the GotFocus handler, so the on-screen keys rely on one of the three text boxes
    ''' having had the focus first.
    ''' </summary>
    Dim txtActivo As TextBox

#End Region

#Region "Contructores"
    ''' <summary>
    ''' Uses a caller-supplied connection and language. Helpers and NombreBaseDatos are set up
    ''' before lanzarPrincipal, because the controls do not exist until InitializeComponent runs
    ''' there.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, disco As String, ByVal proc As String, idiomaTrad As String)

        cn = conexion
        conx = New ConexionNet(cn)
        _disco = disco
        _proc = proc

        ' The key combines the assembly name with the form's full type name, for example
        ' "MyApp.MyApp.frmPrincipal".
        Color = New ColorearNet(cn, _disco, _proc, Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        Red = New RedimensionarNet(cn, _disco, _proc)

        _idiomaTraducido = idiomaTrad

        _baseInformes = _disco & _proc

        AbroConexionInformes()

        NombreBaseDatos = obtenerNombreBD()

        lanzarPrincipal()
    End Sub
    ''' <summary>
    ''' Works out its own settings: _disco and _proc go through ObtenerDisco_Procesador, the
    ''' connection comes from ConexionNet.AbrirConexion, and the language comes from Parametros.
    ''' </summary>
    Public Sub New()

        Call ObtenerDisco_Procesador(_disco, _proc)

        conx = ConexionNet.AbrirConexion

        cn = conx._conexion
        Red = New RedimensionarNet(cn, _disco, _proc)
        Color = New ColorearNet(cn, _disco, _proc, Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        _baseInformes = _disco & _proc

        AbroConexionInformes()

        NombreBaseDatos = obtenerNombreBD()

        ' Default language code, kept when Parametros has no row or Idioma is null; only the first
        ' row is read.
        _idiomaTraducido = "FS1322"
        Dim dtr As DataTableReader = conx.ConsultaBD_DataTableReader("SELECT * FROM Parametros")
        If dtr.Read Then
            _idiomaTraducido = IIf(IsDBNull(dtr("Idioma")) = True, "FS1322", dtr("Idioma"))
        End If

        lanzarPrincipal()
    End Sub

#End Region

    ''' <summary>
    ''' Must run last in both constructors. It also publishes this instance in formPrincipal, which
    ''' is cleared again on exit or after a successful send.
    ''' </summary>
    Private Sub lanzarPrincipal()
        InitializeComponent()
        formPrincipal = Me
    End Sub

    Private Sub AbroConexionInformes()
        con_asist = New ConexionNet(cn)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        formPrincipal = Nothing
        Me.Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' conx is rebuilt over the same cn on every Load.
        conx = New ConexionNet(cn)
        CargarGrid()
        PantallaInicial()
        PanelTeclado.BackColor = PanelFondo.BackColor

        Label2.BackColor = Color.ObtenerColor_Foco
        Label5.BackColor = Color.ObtenerColor_Foco


    End Sub

    ''' <summary>
    ''' Each Rows.Add returns the new row's index, which is then used to fill the number (Column1)
    ''' and the areas it covers (Column2). Calling this again would append the whole list a second
    ''' time.
    ''' </summary>
    Public Sub CargarGrid()
        Dim i As Integer
        i = gridTelefonos.Rows.Add

        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000101"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Soporte | Talleres | Hardware"

        i = gridTelefonos.Rows.Add

        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000101 #2"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Soporte | Talleres | Hardware"
        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000101 #4"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Soporte | Talleres | Hardware"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "N/A"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Básica | Siembra | Gestión"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000102"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Movilidad | Portabilidad | Pagos Online"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000103"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Cuenta | Compra Parcial | Reposición"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000104"
        gridTelefonos.Rows(i).Cells("Column2").Value = "TPV Virtual  | Ralveto"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000104"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Alertas | Viera | Aquarius"

        i = gridTelefonos.Rows.Add
        gridTelefonos.Rows(i).Cells("Column1").Value = "+34 555000105"
        gridTelefonos.Rows(i).Cells("Column2").Value = "Autofinanciación | Instalaciones"
    End Sub
    Public Sub PantallaInicial()
        ' Keeps SeparacionInferior 20 px above the bottom of the primary screen's working area,
        ' e.g. working height 1040 and control height 60 give Top 960.
        SeparacionInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionInferior.Size.Height - 20
        lblTitulo.Left = PictureBox2.Left + PictureBox2.Width

        ' The branding is chosen by a case-sensitive substring of the database name; the first
        ' match wins and anything else gets the default labels.
        If NombreBaseDatos.Contains("ADVERSA") Then
            Label40.Text = "VALRADEX Consulting"
            Label10.Text = "info@soltetra.example"

        ElseIf NombreBaseDatos.Contains("ALRINIX") Then
            Label40.Text = "Gestoría Delta"
            Label10.Text = "info@gestoriadelta.example"
        Else
            Label40.Text = "Ralveto SA"
            Label10.Text = "info@ralveto.example"
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three boxes: it records which box is active for the on-screen keys
    ''' and highlights it.
    ''' </summary>
    Private Sub txtTelefono_GotFocus(sender As Object, e As EventArgs) Handles txtTelefono.GotFocus, txtEmail.GotFocus, txtConsulta.GotFocus
        txtActivo = CType(sender, System.Windows.Forms.TextBox)
        sender.BackColor = Color.ObtenerColor_Foco
    End Sub
    Private Sub txtTelefono_LostFocus(sender As Object, e As EventArgs) Handles txtTelefono.LostFocus, txtEmail.LostFocus, txtConsulta.LostFocus
        sender.BackColor = System.Drawing.Color.White
    End Sub
    ''' <summary>
    ''' The on-screen keys write into txtActivo, the box that had the focus last; bt_ce empties it.
    ''' </summary>
    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click, bt_1.Click, bt_2.Click, bt_3.Click, bt_4.Click, bt_5.Click, bt_6.Click, bt_7.Click, bt_8.Click, bt_9.Click, bt_ce.Click,
            Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click,
            Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button29.Click, Button30.Click, Button31.Click, Button32.Click, Button33.Click, Button34.Click, Button35.Click, Button36.Click
        ' bt_ce clears the box; every other key appends its own caption, so a button's Text is
        ' exactly what gets typed. Focus goes back to the box so the highlight and txtActivo stay
        ' on it.
        If sender Is bt_ce Then
            txtActivo.Text = ""
        Else
            txtActivo.Text &= sender.Text
        End If
        txtActivo.Focus()
    End Sub
    Private Sub rbB4A_CheckedChanged(sender As Object, e As EventArgs)
        Panel2.Visible = True

    End Sub


    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' With an invalid address only the warning label appears. If enviarmail returns False the
        ' form stays open; on success the form is released and closed.
        If IsValidEmail(txtEmail.Text) Then
            If Not enviarmail() Then Return
            MsgBox("Hemos recibido su mensaje.", vbInformation, "")

            formPrincipal = Nothing
            Me.Close()
        Else
            lblEmailNoValido.Visible = True

        End If

    End Sub

    Public Function IsValidEmail(ByVal email As String) As Boolean
        If email = String.Empty Then
            Return False
        Else
            Dim re As Regex

            re = New Regex("^[\w\.-]+@[\w-]+\.[\w\.-]+$")

            Dim m As Match = re.Match(email)

            Return (m.Captures.Count <> 0)
        End If
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Panel3, where phone and email are entered, is revealed only once the query has text.
        If txtConsulta.Text.Length > 0 Then
            Panel3.Visible = True
            txtEmail.Focus()
        Else
            txtConsulta.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Builds the message only if the logs folder exists or can be created. It then reads the user,
    ''' the traffic contact, licence data and audit data, writes the attachment file and sends.
    ''' </summary>
    Private Function enviarmail() As Boolean
        If generarMail() Then

            Dim nomUsuario As String = ""
            Dim correoTrafico As String = ""

            Dim pais As String = RegionInfo.CurrentRegion.EnglishName()
            Dim nomLic As String = "Desarrollo"
            Dim rslLic As String
            Dim drUsuarios As DataTableReader = conx.ConsultaBD_DataTableReader("SELECT * FROM Usuarios")
            ' Only the first Usuarios row is used; nomUsuario stays "" when there is none or
            ' NomUsuario is null.
            If drUsuarios.Read Then
                nomUsuario = IIf(IsDBNull(drUsuarios("NomUsuario")) = True, "", drUsuarios("NomUsuario"))
            End If
            ' The table name carries the same _disco & _proc prefix as _baseInformes.
            ' correoTrafico stays "" when no row matches or Correo is null.
            Dim drProgramas As DataTableReader = conx.ConsultaBD_DataTableReader("SELECT * FROM " & _disco & _proc & "ProgramasGestion WHERE Funcion ='SWTrafico'")
            If drProgramas.Read Then
                correoTrafico = IIf(IsDBNull(drProgramas("Correo")) = True, "", drProgramas("Correo"))
            End If


            Dim tipoLic As Integer
            Dim UtilLic As UtilidadesNet.Utilidades1Net
            UtilLic = New Utilidades1Net(conx, _disco, _proc, NombreBaseDatos, Application.StartupPath)
            tipoLic = UtilLic.ObtenerTipoLic()

            ' Codes not listed, such as 5 to 7, are reported as "Desconocido".
            Select Case tipoLic
                Case 0
                    nomLic = "Desarrollo"
                Case 1
                    nomLic = "PruebaNueva"
                Case 2
                    nomLic = "PruebaPro"
                Case 3
                    nomLic = "PruebaGenerador"
                Case 4
                    nomLic = "Demo"
                Case 8
                    nomLic = "NoRenovar"
                Case Else
                    nomLic = "Desconocido"
            End Select

            ' Code 8 reports "0" instead of an expiry date; every other code reads the date and
            ' formats it in the current culture's short form.
            If tipoLic = 8 Then
                rslLic = "0"
            Else
                Dim fechaCad As Date = UtilLic.ObtenerFechaCaducidad()
                rslLic = fechaCad.ToShortDateString
            End If

            Dim datosCorreo As String = "info@ralveto.example"

            Dim cliente As String = NombreBaseDatos
            ' Exact database names are checked before the substring test. A name containing
            ' "ADVERSA" falls to the Else here, so Label40 shows the default text after sending
            ' even though PantallaInicial chose another.
            If NombreBaseDatos = "geniadyaga" Then
                cliente = "Lanvizo"
                Label40.Text = "Gestoría Delta"
                datosCorreo = "info@gestoriadelta.example"
            ElseIf NombreBaseDatos = "nuevagestionmotoventas" Then
                cliente = "Omega"
                Label40.Text = "Gestoría Delta"
                datosCorreo = "info@gestoriadelta.example"
            ElseIf NombreBaseDatos = "LGFmotoventas" Then
                cliente = "DRANELIX"
                Label40.Text = "Gestoría Delta"
                datosCorreo = "info@gestoriadelta.example"
            ElseIf NombreBaseDatos.Contains("ALRINIX") Then
                Label40.Text = "Gestoría Delta"
                datosCorreo = "soporte@gestoriadelta.example"
            Else
                Label40.Text = "Ralveto SA"
                datosCorreo = "info@ralveto.example"
            End If

            Dim version As String = ObtenerVersionPrograma()
            Dim infologin As String = ObtenerInfoLogin()
            ' Gives "0" when no audit row exists.
            Dim ultimaEmpresa As String = CStr(ObtenerUltimoValorAuditoria())

            ' "Empresa" repeats cliente and nomUsuario; the text boxes' contents go in unescaped.
            Dim cuerpo As String = "Mensaje enviado desde tu Gestion." & vbNewLine &
                                    "Teléfono Móvil: " & nomUsuario & vbNewLine &
                                    "Email: " & txtEmail.Text & vbNewLine &
                                    "Cliente: " & cliente & vbNewLine &
                                    "Empresa: " & cliente & " - " & nomUsuario & vbNewLine &
                                    "Mensaje Transcrito: " & txtConsulta.Text & vbNewLine &
                                    "Fecha: " & Date.Now & vbNewLine &
                                    "Correo: " & correoTrafico & vbNewLine &
                                    "Nº Teléfono: " & txtTelefono.Text & vbNewLine &
                                    "País: " & pais & vbNewLine &
                                    "Tipo de Licencia: " & nomLic & vbNewLine &
                                    "Disco: " & _disco & vbNewLine &
                                    "Procesador: " & _proc & vbNewLine &
                                    "Renovación: " & rslLic & vbNewLine &
                                    "Auditoría: " & ultimaEmpresa & vbNewLine &
                                    "Versión: " & version & vbNewLine &
                                    "Login: " & infologin & vbNewLine & vbNewLine

            ' The file holds three lines: email, client and query.
            CrearArchivo(txtEmail.Text & vbNewLine & cliente & vbNewLine & txtConsulta.Text & vbNewLine)

            Dim adjuntos As New List(Of String)
            adjuntos.Add(Application.StartupPath & "\datos\logs\" & txtEmail.Text.Split("@")(0) & ".txt")

            ' The result of EnviarAsistencia is not checked, so True means the message was handed
            ' to the mail service.
            Dim envio As New ServicioCorreos.EnviarCorreo(conx, nomUsuario, "Whatsapp por: " & cliente & " - " & nomUsuario, cuerpo, datosCorreo, adjuntos, "", "Asistencia")
            envio.EnviarAsistencia()
            Return True

        Else
            MsgBox("Error al generar el correo.", vbInformation, "")
            Return False
        End If
    End Function


    ''' <summary>
    ''' Makes sure the folder that CrearArchivo writes into exists. False when it can't be made.
    ''' </summary>
    Private Function generarMail() As Boolean
        Try
            ' CreateDirectory also creates missing parent folders and does nothing if the folder
            ' already exists.
            Directory.CreateDirectory(Application.StartupPath & "\datos\logs")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ObtenerVersionPrograma() As String
        Return Application.ProductVersion
    End Function

    Private Function ObtenerInfoLogin() As String
        Return Environment.UserName
    End Function

    Public Sub CrearArchivo(ByVal cadena As String)
        ' Two addresses with the same local part share one file, and the older file is deleted
        ' first.
        Dim Ruta As String = Application.StartupPath & "\datos\logs\" & txtEmail.Text.Split("@")(0) & ".txt"
        If Exists(Ruta) Then
            Delete(Ruta)
        End If
        Dim fs As FileStream = Create(Ruta)
        ' GetBytes writes no byte-order mark; the True flag only affects GetPreamble.
        Dim datasFichero() As Byte = New UTF8Encoding(True).GetBytes(cadena)

        fs.Write(datasFichero, 0, datasFichero.Length)
        ' The stream is closed so the file is released before enviarmail attaches it.
        fs.Close()
    End Sub


    ''' <summary>
    ''' Reads the newest EmpresasEntidad audit row by FechaHora. Val takes the leading numeric part,
    ''' e.g. "42abc" gives 42, and text with no digits gives 0, the same as having no row.
    ''' </summary>
    Friend Function ObtenerUltimoValorAuditoria() As Long

        'Creamos las capas necesarias para la captura de datos en la BD
        Dim dtr As DataTableReader
        Dim resultado As Long = 0

        dtr = conx.ConsultaBD_DataTableReader("SELECT ValorPosterior FROM " & _disco & _proc & "CabeceraAuditoria WHERE Tabla='EmpresasEntidad' ORDER BY FechaHora DESC")
        If dtr.Read Then
            resultado = Val(dtr("ValorPosterior"))
        End If
        dtr.Close()

        Return resultado
    End Function

End Class
