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

End Class
