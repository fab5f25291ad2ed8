' Stand-in for the maker's UtilidadesNet library, which can't be had here. Mono has no OLE DB, so the
' OleDbConnection values stay Nothing and every ConexionNet works on one in-memory SQLite database,
' filled once from the SQL script that the setting BaseDatos names. The settings Disco and Procesador
' stand in for the machine's disk and processor.
Namespace UtilidadesNet

    Public Class ConexionNet
        Public _conexion As OleDbConnection
        Private Shared BaseDatos As SqliteConnection

        Public Sub New(conexion As OleDbConnection)
            _conexion = conexion
            If BaseDatos Is Nothing Then
                BaseDatos = New SqliteConnection("Data Source=:memory:")
                BaseDatos.Open()
                Using comando As New SqliteCommand(File.ReadAllText(Ruta("BaseDatos")), BaseDatos)
                    comando.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Shared Function AbrirConexion() As ConexionNet
            Return New ConexionNet(Nothing)
        End Function

        Public Function ConsultaBD_DataTableReader(sql As String) As DataTableReader
            Dim tabla As New DataTable
            Using adaptador As New SqliteDataAdapter(sql, BaseDatos)
                adaptador.Fill(tabla)
            End Using
            Return tabla.CreateDataReader()
        End Function

        ''' <summary>The setting named by clave, as a path relative to the program's folder.</summary>
        Friend Shared Function Ruta(clave As String) As String
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings(clave))
        End Function
    End Class

    Public Module FuncionesNet
        Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef proc As String)
            disco = ConfigurationManager.AppSettings("Disco")
            proc = ConfigurationManager.AppSettings("Procesador")
        End Sub

        Public Function obtenerNombreBD() As String
            Return Path.GetFileNameWithoutExtension(ConfigurationManager.AppSettings("BaseDatos"))
        End Function
    End Module

    Public Class ColorearNet
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, formulario As String)
        End Sub

        Public Function ObtenerColor_Foco() As Color
            Return Color.FromName(ConfigurationManager.AppSettings("ColorFoco"))
        End Function
    End Class

    Public Class RedimensionarNet
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String)
        End Sub
    End Class

    Public Class IdiomasNet
    End Class

    ''' <summary>Reads the licence's type and expiry date from the first row of Parametros.</summary>
    Public Class Utilidades1Net
        Private conx As ConexionNet

        Public Sub New(conexion As ConexionNet, disco As String, proc As String, nombreBD As String, rutaPrograma As String)
            conx = conexion
        End Sub

        Public Function ObtenerTipoLic() As Integer
            Return CInt(Parametro("TipoLicencia"))
        End Function

        Public Function ObtenerFechaCaducidad() As Date
            Return CDate(Parametro("FechaCaducidad"))
        End Function

        Private Function Parametro(columna As String) As Object
            Dim dtr As DataTableReader = conx.ConsultaBD_DataTableReader("SELECT * FROM Parametros")
            dtr.Read()
            Return dtr(columna)
        End Function
    End Class

End Namespace
