Option Explicit On
Option Strict On

Imports System
Imports System.Data.OleDb
Imports System.Threading
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Net.Mail
Imports UtilidadesNet
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields stay Nothing, or 0 for the Double fields, until code assigns them. Anything
    ''' reading them earlier must allow for that.
    ''' </summary>
    Private con_asist As ConexionNet
    Private tbConsulta As TextBox
    Private db_asist As OleDbConnection
    Private con_maes As OleDbConnection
    Private Redimensionar As RedimensionarNet
    Private Color As ColorearNet

    Private UsuarioAdmin As String
    Private ClaveAdmin As String
    Private Tasa As Double
    Private LimiteFacturacion As Double
    Private RutaEjecutable As String
    Private RutaDatabase As String
    Private RutaSalvapantallas As String
    Private Idiomas As IdiomasNet
    ''' <summary>
    ''' Fully qualified because the field named Color above hides the System.Drawing.Color type name
    ''' inside this class, so a bare Color here would refer to that ColorearNet field.
    ''' </summary>
    Private ColorNormal As System.Drawing.Color
    Private ColorReset As System.Drawing.Color

    ''' <summary>
    ''' Shared means there is one slot for every frmPrincipal. Assigning it from a second instance
    ''' replaces the first, and the referenced form stays reachable as long as the slot holds it.
    ''' </summary>
    Private Shared InstanciaActual As frmPrincipal

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a different control to one of these fields moves any
    ''' Handles-clause handlers from the old control to the new one. Setting the field to Nothing
    ''' removes those handlers.
    ''' </summary>
    Friend WithEvents PanelFondo As Panel
    Friend WithEvents SeparacionInferior As Panel
    Friend WithEvents SeparacionSuperior As Panel
    ''' <summary>
    ''' Fully qualified because both System.Threading and System.Windows.Forms are imported, and a
    ''' bare Timer would be ambiguous. The Windows Forms timer raises Tick on the UI thread, so its
    ''' handlers can touch controls directly.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblEmailNoValido As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtConsulta As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents fr_SeparacionH2 As Panel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label67 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents PanelTeclado As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents bt_8 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents bt_9 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents bt_6 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents bt_5 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents bt_4 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents bt_1 As Button
    Friend WithEvents bt_2 As Button
    Friend WithEvents bt_3 As Button
    Friend WithEvents bt_7 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents bt_0 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents bt_ce As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button36 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents gridTelefonos As DataGridView
    Friend WithEvents Pais As DataGridViewTextBoxColumn
    Friend WithEvents Telefono As DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelFondo = New Panel()
        Me.SeparacionSuperior = New Panel()
        Me.PictureBox2 = New PictureBox()
        Me.lblTitulo = New Label()
        Me.gridTelefonos = New DataGridView()
        Me.Telefono = New DataGridViewTextBoxColumn()
        Me.Pais = New DataGridViewTextBoxColumn()
        Me.Label2 = New Label()
        Me.txtConsulta = New TextBox()
        Me.Button2 = New Button()
        Me.Panel3 = New Panel()
        Me.Label5 = New Label()
        Me.Label6 = New Label()
        Me.txtEmail = New TextBox()
        Me.Label7 = New Label()
        Me.txtTelefono = New TextBox()
        Me.cmdEnviar = New Button()
        Me.lblEmailNoValido = New Label()
        Me.PanelTeclado = New Panel()
        Me.bt_1 = New Button()
        Me.bt_2 = New Button()
        Me.bt_3 = New Button()
        Me.bt_4 = New Button()
        Me.bt_5 = New Button()
        Me.bt_6 = New Button()
        Me.bt_7 = New Button()
        Me.bt_8 = New Button()
        Me.bt_9 = New Button()
        Me.bt_0 = New Button()
        Me.Button3 = New Button()
        Me.Button4 = New Button()
        Me.Button5 = New Button()
        Me.Button6 = New Button()
        Me.Button7 = New Button()
        Me.Button8 = New Button()
        Me.Button9 = New Button()
        Me.Button10 = New Button()
        Me.Button11 = New Button()
        Me.Button12 = New Button()
        Me.Button13 = New Button()
        Me.Button14 = New Button()
        Me.Button15 = New Button()
        Me.Button16 = New Button()
        Me.Button17 = New Button()
        Me.Button18 = New Button()
        Me.Button19 = New Button()
        Me.Button20 = New Button()
        Me.Button21 = New Button()
        Me.Button22 = New Button()
        Me.Button23 = New Button()
        Me.Button24 = New Button()
        Me.Button25 = New Button()
        Me.Button26 = New Button()
        Me.Button27 = New Button()
        Me.Button28 = New Button()
        Me.Button29 = New Button()
        Me.Button30 = New Button()
        Me.Button31 = New Button()
        Me.Button32 = New Button()
        Me.Button33 = New Button()
        Me.Button34 = New Button()
        Me.Button35 = New Button()
        Me.Button36 = New Button()
        Me.bt_ce = New Button()
        Me.cmd_Salir = New Button()
        Me.SeparacionInferior = New Panel()
        Me.Label40 = New Label()
        Me.Label10 = New Label()
        Me.SuspendLayout()
        '
        'PanelFondo
        '
        Me.PanelFondo.BackColor = System.Drawing.Color.Lavender
        Me.PanelFondo.Controls.AddRange(New Control() {Me.SeparacionSuperior, Me.gridTelefonos, Me.Label2, Me.txtConsulta, Me.Button2, Me.Panel3, Me.PanelTeclado, Me.cmd_Salir, Me.SeparacionInferior})
        Me.PanelFondo.Dock = DockStyle.Fill
        Me.PanelFondo.Name = "PanelFondo"
        '
        'SeparacionSuperior
        '
        Me.SeparacionSuperior.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.SeparacionSuperior.BackColor = System.Drawing.Color.White
        Me.SeparacionSuperior.Controls.AddRange(New Control() {Me.PictureBox2, Me.lblTitulo})
        Me.SeparacionSuperior.Name = "SeparacionSuperior"
        Me.SeparacionSuperior.Size = New System.Drawing.Size(1024, 70)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New Point(10, 10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Arial", 16.0!)
        Me.lblTitulo.Location = New Point(60, 20)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Text = "Asistencia técnica"
        '
        'gridTelefonos
        '
        Me.gridTelefonos.AllowUserToAddRows = False
        Me.gridTelefonos.Columns.AddRange(New DataGridViewColumn() {Me.Telefono, Me.Pais})
        Me.gridTelefonos.Location = New Point(20, 90)
        Me.gridTelefonos.Name = "gridTelefonos"
        Me.gridTelefonos.ReadOnly = True
        Me.gridTelefonos.RowHeadersVisible = False
        Me.gridTelefonos.Size = New System.Drawing.Size(480, 240)
        '
        'Telefono
        '
        Me.Telefono.HeaderText = "Teléfono"
        Me.Telefono.Name = "Column1"
        Me.Telefono.Width = 170
        '
        'Pais
        '
        Me.Pais.HeaderText = "Áreas"
        Me.Pais.Name = "Column2"
        Me.Pais.Width = 290
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(520, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Escriba su consulta:"
        '
        'txtConsulta
        '
        Me.txtConsulta.Location = New Point(520, 110)
        Me.txtConsulta.Multiline = True
        Me.txtConsulta.Name = "txtConsulta"
        Me.txtConsulta.Size = New System.Drawing.Size(480, 110)
        Me.txtConsulta.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Location = New Point(520, 225)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Continuar"
        '
        'Panel3
        '
        Me.Panel3.Controls.AddRange(New Control() {Me.Label5, Me.Label6, Me.txtEmail, Me.Label7, Me.txtTelefono, Me.cmdEnviar, Me.lblEmailNoValido})
        Me.Panel3.Location = New Point(520, 260)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(480, 115)
        Me.Panel3.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Datos de contacto"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(0, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New Point(80, 25)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(300, 20)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(0, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Teléfono:"
        '
        'txtTelefono
        '
        Me.txtTelefono.Location = New Point(80, 55)
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.Size = New System.Drawing.Size(150, 20)
        '
        'cmdEnviar
        '
        Me.cmdEnviar.Location = New Point(80, 85)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Text = "Enviar"
        '
        'lblEmailNoValido
        '
        Me.lblEmailNoValido.AutoSize = True
        Me.lblEmailNoValido.ForeColor = System.Drawing.Color.Red
        Me.lblEmailNoValido.Location = New Point(170, 90)
        Me.lblEmailNoValido.Name = "lblEmailNoValido"
        Me.lblEmailNoValido.Text = "Email no válido"
        Me.lblEmailNoValido.Visible = False
        '
        'PanelTeclado
        '
        Me.PanelTeclado.Controls.AddRange(New Control() {Me.bt_1, Me.bt_2, Me.bt_3, Me.bt_4, Me.bt_5, Me.bt_6, Me.bt_7, Me.bt_8, Me.bt_9, Me.bt_0, Me.Button3, Me.Button4, Me.Button5, Me.Button6, Me.Button7, Me.Button8, Me.Button9, Me.Button10, Me.Button11, Me.Button12, Me.Button13, Me.Button14, Me.Button15, Me.Button16, Me.Button17, Me.Button18, Me.Button19, Me.Button20, Me.Button21, Me.Button22, Me.Button23, Me.Button24, Me.Button25, Me.Button26, Me.Button27, Me.Button28, Me.Button29, Me.Button30, Me.Button31, Me.Button32, Me.Button33, Me.Button34, Me.Button35, Me.Button36, Me.bt_ce})
        Me.bt_1.Location = New Point(0, 0)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Text = "1"
        Me.bt_2.Location = New Point(78, 0)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Text = "2"
        Me.bt_3.Location = New Point(156, 0)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Text = "3"
        Me.bt_4.Location = New Point(234, 0)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Text = "4"
        Me.bt_5.Location = New Point(312, 0)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Text = "5"
        Me.bt_6.Location = New Point(390, 0)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Text = "6"
        Me.bt_7.Location = New Point(468, 0)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Text = "7"
        Me.bt_8.Location = New Point(546, 0)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Text = "8"
        Me.bt_9.Location = New Point(624, 0)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Text = "9"
        Me.bt_0.Location = New Point(702, 0)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Text = "0"
        Me.Button3.Location = New Point(0, 26)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "a"
        Me.Button4.Location = New Point(78, 26)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "b"
        Me.Button5.Location = New Point(156, 26)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "c"
        Me.Button6.Location = New Point(234, 26)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "d"
        Me.Button7.Location = New Point(312, 26)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "e"
        Me.Button8.Location = New Point(390, 26)
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "f"
        Me.Button9.Location = New Point(468, 26)
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "g"
        Me.Button10.Location = New Point(546, 26)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "h"
        Me.Button11.Location = New Point(624, 26)
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "i"
        Me.Button12.Location = New Point(702, 26)
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "j"
        Me.Button13.Location = New Point(0, 52)
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "k"
        Me.Button14.Location = New Point(78, 52)
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "l"
        Me.Button15.Location = New Point(156, 52)
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "m"
        Me.Button16.Location = New Point(234, 52)
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "n"
        Me.Button17.Location = New Point(312, 52)
        Me.Button17.Name = "Button17"
        Me.Button17.Text = "o"
        Me.Button18.Location = New Point(390, 52)
        Me.Button18.Name = "Button18"
        Me.Button18.Text = "p"
        Me.Button19.Location = New Point(468, 52)
        Me.Button19.Name = "Button19"
        Me.Button19.Text = "q"
        Me.Button20.Location = New Point(546, 52)
        Me.Button20.Name = "Button20"
        Me.Button20.Text = "r"
        Me.Button21.Location = New Point(624, 52)
        Me.Button21.Name = "Button21"
        Me.Button21.Text = "s"
        Me.Button22.Location = New Point(702, 52)
        Me.Button22.Name = "Button22"
        Me.Button22.Text = "t"
        Me.Button23.Location = New Point(0, 78)
        Me.Button23.Name = "Button23"
        Me.Button23.Text = "u"
        Me.Button24.Location = New Point(78, 78)
        Me.Button24.Name = "Button24"
        Me.Button24.Text = "v"
        Me.Button25.Location = New Point(156, 78)
        Me.Button25.Name = "Button25"
        Me.Button25.Text = "w"
        Me.Button26.Location = New Point(234, 78)
        Me.Button26.Name = "Button26"
        Me.Button26.Text = "x"
        Me.Button27.Location = New Point(312, 78)
        Me.Button27.Name = "Button27"
        Me.Button27.Text = "y"
        Me.Button28.Location = New Point(390, 78)
        Me.Button28.Name = "Button28"
        Me.Button28.Text = "z"
        Me.Button29.Location = New Point(468, 78)
        Me.Button29.Name = "Button29"
        Me.Button29.Text = "@"
        Me.Button30.Location = New Point(546, 78)
        Me.Button30.Name = "Button30"
        Me.Button30.Text = "."
        Me.Button31.Location = New Point(624, 78)
        Me.Button31.Name = "Button31"
        Me.Button31.Text = "-"
        Me.Button32.Location = New Point(702, 78)
        Me.Button32.Name = "Button32"
        Me.Button32.Text = "_"
        Me.Button33.Location = New Point(0, 104)
        Me.Button33.Name = "Button33"
        Me.Button33.Text = "+"
        Me.Button34.Location = New Point(78, 104)
        Me.Button34.Name = "Button34"
        Me.Button34.Text = "#"
        Me.Button35.Location = New Point(156, 104)
        Me.Button35.Name = "Button35"
        Me.Button35.Text = "("
        Me.Button36.Location = New Point(234, 104)
        Me.Button36.Name = "Button36"
        Me.Button36.Text = ")"
        Me.bt_ce.Location = New Point(312, 104)
        Me.bt_ce.Name = "bt_ce"
        Me.bt_ce.Text = "CE"
        Me.PanelTeclado.Location = New Point(20, 390)
        Me.PanelTeclado.Name = "PanelTeclado"
        Me.PanelTeclado.Size = New System.Drawing.Size(780, 130)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.Location = New Point(925, 495)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Text = "Salir"
        '
        'SeparacionInferior
        '
        Me.SeparacionInferior.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Me.SeparacionInferior.BackColor = System.Drawing.Color.White
        Me.SeparacionInferior.Controls.AddRange(New Control() {Me.Label40, Me.Label10})
        Me.SeparacionInferior.Location = New Point(0, 690)
        Me.SeparacionInferior.Name = "SeparacionInferior"
        Me.SeparacionInferior.Size = New System.Drawing.Size(1024, 30)
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New Point(10, 8)
        Me.Label40.Name = "Label40"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(250, 8)
        Me.Label10.Name = "Label10"
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1024, 720)
        Me.Controls.Add(Me.PanelFondo)
        Me.Name = "frmPrincipal"
        Me.Text = "Asistencia"
        Me.WindowState = FormWindowState.Maximized
        Me.ResumeLayout(False)
    End Sub

End Class
